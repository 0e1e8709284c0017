Imports SymbolEditor

Partial Class ctlInternalSection
    Inherits ATNodeControl

    ''' <summary>
    ''' Fills the packing fields for this section. If a catalogue packing is chosen, each field
    ''' shows the model's own value in the normal text colour. Otherwise it shows the catalogue
    ''' value in grey. With no packing chosen, every field is cleared and enabled instead.
    ''' </summary>
    Private Sub LoadPackingParamsFromModel()

        ' Declared without a type, so this is Object and every member call on it is late bound. A
        ' misspelt member name shows up only at run time.
        Dim iModelObject

        If Me.cTPSARPack.IsDefined Then       'if a packing has been selected from the sparing dlg...

            With Me.cTPSARPack.PackData
                'Voidage fraction
                If (.Factor <> 1.0E+35) Then
                    'if row using SI units
                    iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackFac.Tag)
                    ' 1.0E+35 is the marker for an unset value, both in the catalogue data and in
                    ' the model. When the model is unset, the catalogue figure is shown in grey as
                    ' a default. When the model is set, its own value wins and uses the normal
                    ' colour.
                    If iModelObject.value("BaseUnits") = 1.0E+35 Then
                        'if row display in SI but value stored in field units...
                        'convert values to the current display units
                        txtVPackFac.Text = Utilities.FormatValue(iModelObject.ConvertFromBaseUOM(iModelObject.ConvertToBaseUOM(.Factor, "1/m"), cboVPackFacUOM.Text))
                        txtVPackFac.ForeColor = Color.Gray
                    Else
                        'convert values to the current display units
                        txtVPackFac.Text = Utilities.FormatValue(iModelObject.value("CurrentUnits"))
                        txtVPackFac.ForeColor = SystemColors.WindowText
                    End If
                    lblVPackFac.Enabled = True
                    ' The text box and units combo copy the label's Enabled state so all three
                    ' stay in step. Set the label first.
                    txtVPackFac.Enabled = lblVPackFac.Enabled
                    cboVPackFacUOM.Enabled = lblVPackFac.Enabled
                Else    'if value not defined...
                    ' An unset catalogue factor disables the row and blanks it, with no grey
                    ' default.
                    lblVPackFac.Enabled = False
                    txtVPackFac.Text = ""
                    txtVPackFac.Enabled = lblVPackFac.Enabled
                    txtVPackFac.ForeColor = SystemColors.WindowText
                    cboVPackFacUOM.Enabled = lblVPackFac.Enabled
                End If

                'Packing size
                If (.PackSize <> 1.0E+35) Then
                    'if row using SI units
                    iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackSize.Tag)
                    If iModelObject.value("BaseUnits") = 1.0E+35 Then
                        'if row display in SI but value stored in field units...
                        'convert values to the current display units
                        txtVPackSize.Text = Utilities.FormatValue(iModelObject.ConvertFromBaseUOM(iModelObject.ConvertToBaseUOM(.PackSize, "m"), cboVPackSizeUOM.Text))
                        txtVPackSize.ForeColor = Color.Gray
                    Else
                        'convert values to the current display units
                        txtVPackSize.Text = Utilities.FormatValue(iModelObject.value("CurrentUnits"))
                        txtVPackSize.ForeColor = SystemColors.WindowText
                    End If
                    LblvPackSize.Enabled = True
                    txtVPackSize.Enabled = LblvPackSize.Enabled
                    cboVPackSizeUOM.Enabled = LblvPackSize.Enabled
                Else    'if value NOT defined...
                    LblvPackSize.Enabled = False
                    txtVPackSize.Text = ""
                    txtVPackSize.Enabled = LblvPackSize.Enabled
                    txtVPackSize.ForeColor = SystemColors.WindowText
                    cboVPackSizeUOM.Enabled = LblvPackSize.Enabled
                End If

                ' Sheet thickness is hidden whenever a catalogue packing is defined.
                lblVPackShtThck.Visible = False
                txtVPackShtThck.Visible = False
                cboVPackShtThckUOM.Visible = False

                'Packing Maximum Allowable Operational Capacity
                iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackCapacity.Tag)
                ' The catalogue has no capacity value. An unset model value therefore leaves the
                ' box empty and grey rather than supplying a default.
                If iModelObject.Value("BaseUnits") = 1.0E+35 Then
                    'if the value stored in field units...
                    txtVPackCapacity.Text = ""
                    txtVPackCapacity.ForeColor = Color.Gray
                Else
                    'convert values to the current display units
                    txtVPackCapacity.Text = Utilities.FormatValue(iModelObject.value("CurrentUnits"))
                    txtVPackCapacity.ForeColor = SystemColors.WindowText
                End If
                lblVPackCapacity.Enabled = True
                cboVPackCapacityUOM.Enabled = lblVPackCapacity.Enabled

                ' For packings whose name matches this list, the pressure-drop group is disabled
                ' only while the model's choice is 0. Any other choice keeps it usable. The same
                ' list appears again below, so any change must be made in both places.
                If (cTPSARPack.VendorName(-999).Equals("RASCHIG") Or cTPSARPack(-999).Equals("RALU-RING") Or cTPSARPack(-999).Equals("RALU-FLOW") Or cTPSARPack(-999).Equals("SUPER-RING") Or cTPSARPack(-999).Equals("TORUSSADDL") Or cTPSARPack(-999).Equals("STORUSSDDL") Or cTPSARPack(-999).Equals("RALU-PAK") Or cTPSARPack(-999).Equals("SHEET-PACK") Or cTPSARPack(-999).Equals("WIRE-PACK") Or cTPSARPack(-999).Equals("GRID-PACK") Or cTPSARPack(-999).Equals("SUPER-PAK")) Then
                    'if vendors in this list then hide the pressure drop calculation 'use designer static N.A.'
                    iModelObject = ControlContext.Resolve(Me.Route & "." & cboVPackPressureCalc.Tag)
                    If iModelObject.value = 0 Then
                        fraVPackPressureCalc.Enabled = False
                    Else
                        fraVPackPressureCalc.Enabled = True
                    End If
                Else
                    'show as normal
                    fraVPackPressureCalc.Enabled = True
                End If

                'Packing specific surface area
                iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackSurfArea.Tag)
                ' Surface area checks the model first, then the catalogue. A defined model value
                ' always overrides the catalogue.
                If iModelObject.value("BaseUnits") = 1.0E+35 Then
                    'if row display in SI but value stored in field units...
                    If (.SurfaceArea <> 1.0E+35) Then
                        'convert values to the current display units but keep units commen
                        If Utilities.IsStandAlone Then
                            ' The catalogue's m²/m³ unit goes by a different code depending on
                            ' whether the tool runs stand-alone or hosted. The two branches differ
                            ' only in that code.
                            txtVPackSurfArea.Text = Utilities.FormatValue(iModelObject.ConvertFromBaseUOM(iModelObject.ConvertToBaseUOM(.SurfaceArea, "m2/m3"), cboVPackSurfAreaUOM.Text))
                        Else
                            txtVPackSurfArea.Text = Utilities.FormatValue(iModelObject.ConvertFromBaseUOM(iModelObject.ConvertToBaseUOM(.SurfaceArea, "SQM/CUM"), cboVPackSurfAreaUOM.Text))
                        End If
                        txtVPackSurfArea.ForeColor = Color.Gray
                    Else
                        txtVPackSurfArea.Text = ""
                        txtVPackSurfArea.ForeColor = SystemColors.WindowText
                    End If
                Else
                    'convert values to the current display units
                    txtVPackSurfArea.Text = Utilities.FormatValue(iModelObject.value("CurrentUnits"))
                    txtVPackSurfArea.ForeColor = SystemColors.WindowText
                End If

                'Packing voidage fraction
                iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackVoidFrac.Tag)
                ' Void fraction and the stripping coefficients are compared on Value rather than
                ' BaseUnits, and are shown without unit conversion. They are treated as
                ' dimensionless.
                If iModelObject.Value = 1.0E+35 Then
                    'if row display in SI but value stored in field units...
                    If (.VoidFraction <> 1.0E+35) Then
                        'convert values to the current display units but keep units commen
                        txtVPackVoidFrac.Text = Utilities.FormatValue(.VoidFraction)
                        txtVPackVoidFrac.ForeColor = Color.Gray
                    Else
                        txtVPackVoidFrac.Text = ""
                        txtVPackVoidFrac.ForeColor = SystemColors.WindowText
                    End If
                Else
                    'convert values to the current display units
                    txtVPackVoidFrac.Text = Utilities.FormatValue(iModelObject.Value)
                    txtVPackVoidFrac.ForeColor = SystemColors.WindowText
                End If

                ' For listed packings, the stripping coefficients are disabled and blanked.
                ' Catalogue values for C1 to C3 are not shown for them, even when defined.
                If (cTPSARPack.VendorName(-999).Equals("RASCHIG") Or cTPSARPack(-999).Equals("RALU-RING") Or cTPSARPack(-999).Equals("RALU-FLOW") Or cTPSARPack(-999).Equals("SUPER-RING") Or cTPSARPack(-999).Equals("TORUSSADDL") Or cTPSARPack(-999).Equals("STORUSSDDL") Or cTPSARPack(-999).Equals("RALU-PAK") Or cTPSARPack(-999).Equals("SHEET-PACK") Or cTPSARPack(-999).Equals("WIRE-PACK") Or cTPSARPack(-999).Equals("GRID-PACK") Or cTPSARPack(-999).Equals("SUPER-PAK")) Then
                    'if vendors in this list then hide the stripping coefficients 'use designer static N.A.'
                    fraVPackStichlParams.Enabled = False
                    txtVPackStichlParam1.Text = ""
                    txtVPackStichlParam1.ForeColor = SystemColors.WindowText
                    txtVPackStichlParam2.Text = ""
                    txtVPackStichlParam2.ForeColor = SystemColors.WindowText
                    txtVPackStichlParam3.Text = ""
                    txtVPackStichlParam3.ForeColor = SystemColors.WindowText
                Else
                    'show as normal
                    fraVPackStichlParams.Enabled = True

                    'Packing stripping coefficient C1
                    If (.C1 <> 1.0E+35) Then
                        iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackStichlParam1.Tag)
                        ' This is checked only when the catalogue coefficient is defined. If the
                        ' catalogue value is unset, the box is blanked even when the model holds a
                        ' value.
                        If iModelObject.Value = 1.0E+35 Then
                            'if row display in SI but value stored in field units...
                            txtVPackStichlParam1.Text = Utilities.FormatValue(.C1)
                            txtVPackStichlParam1.ForeColor = Color.Gray
                        Else
                            'convert values to the current display units
                            txtVPackStichlParam1.Text = Utilities.FormatValue(iModelObject.Value)
                            txtVPackStichlParam1.ForeColor = SystemColors.WindowText
                        End If
                    Else
                        txtVPackStichlParam1.Text = ""
                        txtVPackStichlParam1.ForeColor = SystemColors.WindowText
                    End If

                    'Packing stripping coefficient C2
                    If (.C2 <> 1.0E+35) Then
                        iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackStichlParam2.Tag)
                        If iModelObject.Value = 1.0E+35 Then
                            'if row display in SI but value stored in field units...
                            txtVPackStichlParam2.Text = Utilities.FormatValue(.C2)
                            txtVPackStichlParam2.ForeColor = Color.Gray
                        Else
                            'convert values to the current display units
                            txtVPackStichlParam2.Text = Utilities.FormatValue(iModelObject.Value)
                            txtVPackStichlParam2.ForeColor = SystemColors.WindowText
                        End If
                    Else
                        txtVPackStichlParam2.Text = ""
                        txtVPackStichlParam2.ForeColor = SystemColors.WindowText
                    End If

                    'Packing stripping coefficient C3
                    If (.C3 <> 1.0E+35) Then
                        iModelObject = ControlContext.Resolve(Me.Route & "." & txtVPackStichlParam3.Tag)
                        If iModelObject.Value = 1.0E+35 Then
                            'if row display in SI but value stored in field units...
                            txtVPackStichlParam3.Text = Utilities.FormatValue(.C3)
                            txtVPackStichlParam3.ForeColor = Color.Gray
                        Else
                            'convert values to the current display units
                            txtVPackStichlParam3.Text = Utilities.FormatValue(iModelObject.Value)
                            txtVPackStichlParam3.ForeColor = SystemColors.WindowText
                        End If
                    Else
                        txtVPackStichlParam3.Text = ""
                        txtVPackStichlParam3.ForeColor = SystemColors.WindowText
                    End If
                End If

            End With

            ' Releases the late-bound model reference once all fields have been read.
            iModelObject = Nothing

        Else    'else if no packing has been selected from the sparing dlg...
            ' Every Text assignment below raises the text-changed events. The flag must be set
            ' before the first of them.
            isInitialising = True       'we want to stop an 'update required' message being broadcast...

            lblVPackFac.Enabled = True
            txtVPackFac.Enabled = lblVPackFac.Enabled
            txtVPackFac.Text = ""
            txtVPackFac.ForeColor = SystemColors.WindowText
            cboVPackFacUOM.Enabled = lblVPackFac.Enabled
            LblvPackSize.Enabled = True
            ' Copies the factor label's state, not the size label's. Both are True here, so the
            ' result is the same.
            txtVPackSize.Enabled = lblVPackFac.Enabled
            txtVPackSize.Text = ""
            txtVPackSize.ForeColor = SystemColors.WindowText
            cboVPackSizeUOM.Enabled = LblvPackSize.Enabled
            lblVPackShtThck.Enabled = True
            lblVPackShtThck.Visible = True
            txtVPackShtThck.Visible = True
            cboVPackShtThckUOM.Visible = True
            txtVPackShtThck.Enabled = lblVPackShtThck.Enabled
            txtVPackShtThck.Text = ""
            txtVPackShtThck.ForeColor = SystemColors.WindowText
            cboVPackShtThckUOM.Enabled = lblVPackShtThck.Enabled
            rbVPackSecHeight.Enabled = True
            lblVPackCapacity.Enabled = True
            txtVPackCapacity.Text = ""
            txtVPackCapacity.ForeColor = SystemColors.WindowText
            cboVPackCapacityUOM.Enabled = lblVPackCapacity.Enabled

            ' With no packing chosen, the pressure-drop choice is unavailable.
            fraVPackPressureCalc.Enabled = False

            txtVPackSurfArea.Text = ""
            txtVPackSurfArea.ForeColor = SystemColors.WindowText
            txtVPackVoidFrac.Text = ""
            txtVPackVoidFrac.ForeColor = SystemColors.WindowText
            txtVPackStichlParam1.Text = ""
            txtVPackStichlParam1.ForeColor = SystemColors.WindowText
            txtVPackStichlParam2.Text = ""
            txtVPackStichlParam2.ForeColor = SystemColors.WindowText
            txtVPackStichlParam3.Text = ""
            txtVPackStichlParam3.ForeColor = SystemColors.WindowText

            ' Must be reset after the last field is cleared. Otherwise the suppression would stay
            ' in force after this method returns.
            isInitialising = False       'we want to stop an 'update required' message being broadcast...
        End If

    End Sub

End Class
