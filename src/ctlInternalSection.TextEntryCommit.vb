Imports System.Windows.Forms

Partial Friend Class ctlInternalSection
    Inherits ATNodeControl


#Region "KeyPress and LeaveControl Procedure Calls"

    ''' <summary>
    ''' Shared handler for a packing or tray text box after a key press or on leave.
    ''' bInKeyPressorLeave stays True while it runs and is cleared before each normal return.
    ''' </summary>
    Private Sub txt_KeyPressOrLeave(ByVal sender As Object)
        bInKeyPressorLeave = True
        Dim txtThis As TextBox = CType(sender, TextBox)
        Dim objSR As Object, bCheckSame As Boolean, strTemp As String
        If txtThis.Name.Equals("txtVPackSurfArea") OrElse txtThis.Name.Equals("txtVPackFac") OrElse txtThis.Name.Equals("txtVPackSize") OrElse _
        txtThis.Name.Equals("txtVPackVoidFrac") OrElse txtThis.Name.Equals("txtVPackStichlParam1") OrElse txtThis.Name.Equals("txtVPackStichlParam2") OrElse txtThis.Name.Equals("txtVPackStichlParam3") Then
            ' A cleared packing field resets its stored value to 1.0E+35, the marker this code
            ' uses for "not set", and then shows the value held in PackData in its place.
            If txtThis.Text.Equals("") AndAlso cTPSARPack.IsDefined Then
                ' The text box Tag holds the member name that is appended to Route to find its
                ' stored value.
                objSR = ControlContext.Resolve(Route & "." & txtThis.Tag) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                objSR.Value("Baseunits") = 1.0E+35
                Select Case txtThis.Name
                    Case "txtVPackFac"
                        If cTPSARPack.PackData.Factor <> 1.0E+35 Then
                            ' The PackData factor is read as 1/m, taken to base units, and then
                            ' shown in the unit chosen in the combo box.
                            txtThis.Text = Utilities.FormatValue(objSR.ConvertFromBaseUOM(objSR.ConvertToBaseUOM(cTPSARPack.PackData.Factor, "1/m"), cboVPackFacUOM.Text))
                        End If
                    Case "txtVPackSize"
                        If cTPSARPack.PackData.PackSize <> 1.0E+35 Then
                            txtThis.Text = Utilities.FormatValue(objSR.ConvertFromBaseUOM(objSR.ConvertToBaseUOM(cTPSARPack.PackData.PackSize, "m"), cboVPackSizeUOM.Text))
                        End If
                    Case "txtVPackSurfArea"
                        'dated 21/09/06 - for CUM or Column Packing the UOM is always m2/m3, for SA the options is based on user selection
                        If Utilities.IsStandAlone Then
                            If cTPSARPack.PackData.SurfaceArea <> 1.0E+35 Then
                                txtThis.Text = Utilities.FormatValue(objSR.ConvertFromBaseUOM(objSR.ConvertToBaseUOM(cTPSARPack.PackData.SurfaceArea, "m2/m3"), cboVPackSurfAreaUOM.Text))
                            End If
                        Else
                            If cTPSARPack.PackData.SurfaceArea <> 1.0E+35 Then
                                txtThis.Text = Utilities.FormatValue(objSR.ConvertFromBaseUOM(objSR.ConvertToBaseUOM(cTPSARPack.PackData.SurfaceArea, "SQM/CUM"), cboVPackSurfAreaUOM.Text))
                            End If
                        End If
                    Case "txtVPackVoidFrac"
                        If cTPSARPack.PackData.VoidFraction <> 1.0E+35 Then
                            txtThis.Text = Utilities.FormatValue(cTPSARPack.PackData.VoidFraction)
                        End If
                    Case "txtVPackStichlParam1"
                        If cTPSARPack.PackData.C1 <> 1.0E+35 Then txtThis.Text = Utilities.FormatValue(cTPSARPack.PackData.C1)
                    Case "txtVPackStichlParam2"
                        If cTPSARPack.PackData.C2 <> 1.0E+35 Then txtThis.Text = Utilities.FormatValue(cTPSARPack.PackData.C2)
                    Case "txtVPackStichlParam3"
                        If cTPSARPack.PackData.C3 <> 1.0E+35 Then txtThis.Text = Utilities.FormatValue(cTPSARPack.PackData.C3)
                End Select
                ' The field turns gray whether or not a PackData value was restored. The method
                ' then returns before NumberUpdate, so the blank entry is never written as a
                ' number.
                txtThis.ForeColor = Color.Gray
                objSR = Nothing
                bInKeyPressorLeave = False
                Exit Sub
            End If
        ElseIf txtThis.Name.Equals("txtVPackCapacity") AndAlso txtThis.Text.Equals("") Then
            objSR = ControlContext.Resolve(Route & "." & txtThis.Tag) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
            objSR.value("BaseUnits") = 1.0E+35
            objSR = Nothing
            bInKeyPressorLeave = False
            Exit Sub
        End If
        ' Any other cleared field is filled with its default by InitialiseTextToDefault.
        If txtThis.Text.Equals("") Then
            Utils.InitialiseTextToDefault(sender, Route)
        Else
            ' bCheckSame is set when the text matches the stored PackData value formatted in the
            ' current unit. A field that was left without an edit is then not written back.
            bCheckSame = False
            Select Case txtThis.Name
                Case "txtVPackFac"
                    If cTPSARPack.PackData.Factor <> 1.0E+35 Then
                        objSR = ControlContext.Resolve(Route & "." & txtThis.Tag) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                        strTemp = Utilities.FormatValue(objSR.ConvertFromBaseUOM(cTPSARPack.PackData.Factor, cboVPackFacUOM.Text))
                        If txtThis.Text.Equals(strTemp) Then bCheckSame = True
                    End If
                Case "txtVPackSize"
                    If cTPSARPack.PackData.PackSize <> 1.0E+35 Then
                        objSR = ControlContext.Resolve(Route & "." & txtThis.Tag) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                        strTemp = Utilities.FormatValue(objSR.ConvertFromBaseUOM(cTPSARPack.PackData.PackSize, cboVPackSizeUOM.Text))
                        If txtThis.Text.Equals(strTemp) Then bCheckSame = True
                    End If
                Case "txtVPackSurfArea"
                    If cTPSARPack.PackData.SurfaceArea <> 1.0E+35 Then
                        objSR = ControlContext.Resolve(Route & "." & txtThis.Tag) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                        strTemp = Utilities.FormatValue(objSR.ConvertFromBaseUOM(cTPSARPack.PackData.SurfaceArea, cboVPackSurfAreaUOM.Text))
                        If txtThis.Text.Equals(strTemp) Then bCheckSame = True
                    End If
                Case "txtVPackVoidFrac"
                    If cTPSARPack.PackData.VoidFraction <> 1.0E+35 Then
                        strTemp = Utilities.FormatValue(cTPSARPack.PackData.VoidFraction)
                        If txtThis.Text.Equals(strTemp) Then bCheckSame = True
                    End If
                Case "txtVPackStichlParam1"
                    If cTPSARPack.PackData.C1 <> 1.0E+35 Then
                        strTemp = Utilities.FormatValue(cTPSARPack.PackData.C1)
                        If txtThis.Text.Equals(strTemp) Then bCheckSame = True
                    End If
                Case "txtVPackStichlParam2"
                    If cTPSARPack.PackData.C2 <> 1.0E+35 Then
                        strTemp = Utilities.FormatValue(cTPSARPack.PackData.C2)
                        If txtThis.Text.Equals(strTemp) Then bCheckSame = True
                    End If
                Case "txtVPackStichlParam3"
                    If cTPSARPack.PackData.C3 <> 1.0E+35 Then
                        strTemp = Utilities.FormatValue(cTPSARPack.PackData.C3)
                        If txtThis.Text.Equals(strTemp) Then bCheckSame = True
                    End If
            End Select
            ' Range checks and the store happen only for text that differs from the stored value.
            If Not bCheckSame Then
                ' 03 Jun 2008 - Function for values to be checked
                Dim dCurrent As Double, zCurrentUOM As String, zMessage As String = String.Empty
                    ' Each tray check converts the limit into the unit the user picked, so the
                    ' entry and the limit are compared in the same unit.
                    Dim dMaxVal As Double
                    Try
                        Select Case txtThis.Name
                            Case "txtVTraySpecPanelA"
                                dCurrent = CType(txtThis.Text, Double)
                                zCurrentUOM = cboVTraySpecPanelAUOM.Text
                                dMaxVal = ControlContext.Resolve(Route & ".HT").value(zCurrentUOM) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                ' An entry is rejected when it is within 0.0001 of the limit or
                                ' above it. With a tray spacing of 0.6, the value 0.59995 is
                                ' rejected because it is greater than 0.5999.
                                If dCurrent > dMaxVal - 0.0001 Then
                                    ' zMessage takes the value stored before this edit. The Catch
                                    ' block needs it to put the old value back in the field.
                                    zMessage = Utilities.FormatValue(ControlContext.Resolve(Route & ".PanelHW(1)").value(zCurrentUOM)) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                    Throw New BatchSepTooHighValueException("Wier Height must be less than the Tray Spacing")
                                End If
                            Case "txtVTraySpecPanelB"
                                dCurrent = CType(txtThis.Text, Double)
                                zCurrentUOM = cboVTraySpecPanelBUOM.Text
                                dMaxVal = ControlContext.Resolve(Route & ".HT").value(zCurrentUOM) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                If dCurrent > dMaxVal - 0.0001 Then
                                    zMessage = Utilities.FormatValue(ControlContext.Resolve(Route & ".PanelHW(2)").value(zCurrentUOM)) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                    Throw New BatchSepTooHighValueException("Wier Height must be less than the Tray Spacing")
                                End If
                            Case "txtVTraySpecPanelC"
                                dCurrent = CType(txtThis.Text, Double)
                                zCurrentUOM = cboVTraySpecPanelCUOM.Text
                                dMaxVal = ControlContext.Resolve(Route & ".HT").value(zCurrentUOM) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                If dCurrent > dMaxVal - 0.0001 Then
                                    zMessage = Utilities.FormatValue(ControlContext.Resolve(Route & ".PanelHW(3)").value(zCurrentUOM)) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                    Throw New BatchSepTooHighValueException("Wier Height must be less than the Tray Spacing")
                                End If
                            Case "txtVTraySpecPanelD"
                                dCurrent = CType(txtThis.Text, Double)
                                zCurrentUOM = cboVTraySpecPanelDUOM.Text
                                dMaxVal = ControlContext.Resolve(Route & ".HT").value(zCurrentUOM) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                If dCurrent > dMaxVal - 0.0001 Then
                                    zMessage = Utilities.FormatValue(ControlContext.Resolve(Route & ".PanelHW(4)").value(zCurrentUOM)) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                    Throw New BatchSepTooHighValueException("Wier Height must be less than the Tray Spacing")
                                End If
                            ' Sieve hole diameter, cap spacing and off-center distance are checked
                            ' against the tray diameter D. Weir heights are checked against the
                            ' tray spacing HT.
                            Case "txtVTraySieveDia"
                                dCurrent = CType(txtThis.Text, Double)
                                zCurrentUOM = cboVTraySieveDiaUOM.Text
                                dMaxVal = ControlContext.Resolve(Route & ".D").value(zCurrentUOM) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                If dCurrent > dMaxVal - 0.0001 Then
                                    zMessage = Utilities.FormatValue(ControlContext.Resolve(Route & ".HlDia").value(zCurrentUOM)) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                    Throw New BatchSepTooHighValueException("Sieve Hole Diameter must be less than the Tray Diameter")
                                End If
                            Case "txtVTrayBubbleSpace"
                                dCurrent = CType(txtThis.Text, Double)
                                zCurrentUOM = cboVTrayBubbleSpaceUOM.Text
                                dMaxVal = ControlContext.Resolve(Route & ".D").value(zCurrentUOM) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                If dCurrent > dMaxVal - 0.0001 Then
                                    zMessage = Utilities.FormatValue(ControlContext.Resolve(Route & ".CapSpace").value(zCurrentUOM)) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                    Throw New BatchSepTooHighValueException("Cap spacing must be less than the Tray Diameter")
                                End If
                            Case "txtVTrayDownDist"
                                dCurrent = CType(txtThis.Text, Double)
                                zCurrentUOM = cboVTrayDownDistUOM.Text
                                dMaxVal = ControlContext.Resolve(Route & ".D").value(zCurrentUOM) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                If dCurrent > dMaxVal - 0.0001 Then
                                    zMessage = Utilities.FormatValue(ControlContext.Resolve(Route & ".TrayOffCD").value(zCurrentUOM)) 'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                                    Throw New BatchSepTooHighValueException("Off-center distance to wall must be less than the Tray Diameter")
                                End If
                        End Select
                        ' NumberUpdate runs only after every limit check has passed, so a rejected
                        ' entry never reaches the stored value.
                        Utils.NumberUpdate(sender, Route)
                        ' An accepted void fraction is also copied to VoidFracAct.
                        If txtThis.Name.Equals("txtVPackVoidFrac") And txtThis.Text <> "" Then ControlContext.Resolve(Route & ".VoidFracAct").value = txtThis.Text  'VB2015UPD: moved after replacement of "Framework.": "Framework." after this is from incorrect Imported namespace 
                    Catch eEX As BatchSepTooHighValueException
                        ' A previous value at or above 1.0E+30 counts as unset, which includes the
                        ' 1.0E+35 marker. In that case the field is blanked instead of showing
                        ' that number.
                        If CType(zMessage, Double) < 1.0E+30 Then
                            txtThis.Text = zMessage
                        Else
                            txtThis.Text = ""
                        End If
                        ' Focus goes back to the rejected field so the value can be entered again.
                        txtThis.Focus()
                    End Try
            End If
        End If
        bInKeyPressorLeave = False
    End Sub

#End Region

End Class
