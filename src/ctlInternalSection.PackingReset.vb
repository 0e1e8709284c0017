' Part of the ctlInternalSection node control. It builds the four downcomer objects behind the
' vertical tray grid and sends their errors and refreshes to message boxes and a grid resize. It
' also handles the flooding check box, the section height/HETP radio pair and the Enter key in the
' tray grid, and resets the packing fields from the current packing data. Model values are reached
' by joining Route with a control's Tag and resolving that path through ControlContext, so each
' field's Tag must name its variable under Route. Handlers that write to the model first check
' isInitialising.
#Region " Imports "

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports RENamespace = SharedCtl.CustomEdit
Imports SharedCtl.CustomEdit
Imports DCL

#End Region

Partial Friend Class ctlInternalSection
    Inherits ATNodeControl

#Region " grdVTrayDown class "
#End Region

#Region " Event Handlers "

#Region " Events: Valid  "

    ''' <summary>
    ''' Creates the downcomer objects fresh each time it runs and adds them to arrDCList in a fixed
    ''' order: TDCClr, TDCWT, TDCWB, TDCSH at indexes 0 to 3. All four share the same three
    ''' handlers, so a message or refresh looks the same whichever one raised it.
    ''' </summary>
    Private Sub BuildDCArrayList()
        '' Instance the downcomers
        arrDCList = New ArrayList
        ' The last argument picks the kind of quantity for each downcomer: "Spacing" for TDCClr
        ' and TDCSH, "Diameter" for TDCWT and TDCWB.
        clsTDCClr = New DowncomerInfo(ControlContext, Route, "TDCClr", "Spacing")
        ' Handlers are attached before the object is added to the list, so any event it raises
        ' after that is shown to the user.
        AddHandler clsTDCClr.BoundsError, AddressOf DCBoundsError
        AddHandler clsTDCClr.Refresh, AddressOf DCRefreshTable
        AddHandler clsTDCClr.InvalidError, AddressOf DCInvalidError
        arrDCList.Add(clsTDCClr)
        clsTDCWT = New DowncomerInfo(ControlContext, Route, "TDCWT", "Diameter")
        AddHandler clsTDCWT.BoundsError, AddressOf DCBoundsError
        AddHandler clsTDCWT.Refresh, AddressOf DCRefreshTable
        AddHandler clsTDCWT.InvalidError, AddressOf DCInvalidError
        arrDCList.Add(clsTDCWT)
        clsTDCWB = New DowncomerInfo(ControlContext, Route, "TDCWB", "Diameter")
        AddHandler clsTDCWB.BoundsError, AddressOf DCBoundsError
        AddHandler clsTDCWB.Refresh, AddressOf DCRefreshTable
        AddHandler clsTDCWB.InvalidError, AddressOf DCInvalidError
        arrDCList.Add(clsTDCWB)
        clsTDCSH = New DowncomerInfo(ControlContext, Route, "TDCSH", "Spacing")
        AddHandler clsTDCSH.BoundsError, AddressOf DCBoundsError
        AddHandler clsTDCSH.Refresh, AddressOf DCRefreshTable
        AddHandler clsTDCSH.InvalidError, AddressOf DCInvalidError
        arrDCList.Add(clsTDCSH)

    End Sub

#Region " Downcomer Events  "
    '' Display a downcomer message
    Private Sub DCBoundsError(ByVal theVar As String, ByVal theValue As String, ByVal theLower As String, ByVal theUpper As String, ByVal theUnits As String)
        ' Builds a modal error from the values the downcomer passes in, giving the entered value
        ' with its units, the variable name and the allowed range, and tells the user the entry
        ' was not kept.
        MessageBox.Show("Value entered " & theValue & " " & theUnits & vbNewLine & _
                        "for " & theVar & vbNewLine & _
                        "is outside the bounds " & theLower & " to " & theUpper & _
                        vbNewLine & vbNewLine & _
                        "Entry ignored!", _
                        "Entry Exceeds Bounds", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    '' Update the datagrid and resize the columns after updating the datagrid contents
    Private Sub DCRefreshTable()
        ' The grid is refreshed before the columns are auto-sized so that the widths are measured
        ' against the new contents.
        grdVTrayDown.Refresh()
        AutoSizeDCTable()
    End Sub

    '' Display a downcomer message 
    Private Sub DCInvalidError(ByVal theVar As String, ByVal theValue As String)
        ' Same pattern as the bounds message, but without limits or units, for a value the
        ' downcomer could not accept at all.
        MessageBox.Show("Invalid value " & theValue & vbNewLine & _
                        "entered for " & theVar & vbNewLine & vbNewLine & _
                        "Entry ignored!", _
                        "Invalid Entry", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
#End Region

#End Region

#Region " Events: Changed "


    ''' <summary>
    ''' While the control is initialising, the flag change is ignored so that setting the box from
    ''' the model does not write back to it.
    ''' </summary>
    Private Sub chkFlooding_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFlooding.CheckedChanged
        Dim Box As CheckBox = DirectCast(sender, CheckBox)

        If Not isInitialising Then
            '' Update the reciever
            Utils.BooleanUpdate(Box, Route, True)
            ' After the Boolean reaches Route, dependent controls are re-enabled and validation is
            ' run against the updated state.
            EnableControls()
            Validate()
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons. A single switch raises CheckedChanged twice, once for
    ''' the button being cleared and once for the button being set, and both calls end in the same
    ''' enable state.
    ''' </summary>
    Private Sub rbVPackSecHeight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbVPackSecHeight.CheckedChanged, rbHETP.CheckedChanged
        If Not isInitialising Then
            Dim Box As RadioButton = DirectCast(sender, RadioButton)

            ' Only the chosen mode's text box and unit combo stay editable: HETP when rbHETP is
            ' checked, otherwise the section height.
            If rbHETP.Checked Then
                txtVPackHETP.Enabled = True
                cboVPackHETPUOM.Enabled = True

                txtVPackSecHeight.Enabled = False
                cboVPackSecHeightUOM.Enabled = False
            Else
                txtVPackHETP.Enabled = False
                cboVPackHETPUOM.Enabled = False

                txtVPackSecHeight.Enabled = True
                cboVPackSecHeightUOM.Enabled = True
            End If

            '' Update the reciever
            If Not isInitialising AndAlso Box.Checked Then Utils.StringUpdate(fraVPackHeight, Route, False, False)

        End If
    End Sub

#End Region

#Region " Events: KeyDown  "

    ''' <summary>
    ''' Pressing Enter on row index 4 moves the current row back to index 1. Enter on any other row
    ''' gets the grid's normal handling.
    ''' </summary>
    Private Sub grdVTrayDown_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdVTrayDown.KeyDown
        If e.KeyCode = Keys.Enter Then
            If grdVTrayDown.CurrentRowIndex = 4 Then
                grdVTrayDown.CurrentRowIndex = 1
            End If
        End If
    End Sub

#End Region

#End Region

#Region " Support "
    ''' <summary>
    ''' When packing is defined, each field is filled from the packing data and its model variable
    ''' is written. Otherwise every field is cleared and opened for manual entry. tempObject is an
    ''' Object, so ConvertToBaseUOM, ConvertFromBaseUOM and value are bound at run time against
    ''' whatever Resolve returns.
    ''' </summary>
    Private Sub ResetPackingParams()

        ' Gray text marks a value taken from the packing data. WindowText marks an empty field
        ' left for the user.
        If cTPSARPack.IsDefined Then

            Dim PackOBJ As TPSARPack.PackingData = cTPSARPack.PackData
            Dim tempObject As Object = ControlContext.Resolve(Route & "." & txtVPackFac.Tag)

            ''''''''''''''''''''''''''''''''''''''''''''''''
            '' Set up the factor
            ''''''''''''''''''''''''''''''''''''''''''''''''

            If PackOBJ.Factor <> 1.0E+35 Then

                lblVPackFac.Enabled = True
                txtVPackFac.Text = Utilities.FormatValue(tempObject.ConvertFromBaseUOM(tempObject.ConvertToBaseUOM(PackOBJ.Factor, "1/m"), cboVPackFacUOM.Text))
                txtVPackFac.ForeColor = Color.Gray
                txtVPackFac.Enabled = lblVPackFac.Enabled
                cboVPackFacUOM.Enabled = lblVPackFac.Enabled
            Else
                lblVPackFac.Enabled = False

                txtVPackFac.Text = ""
                txtVPackFac.Enabled = lblVPackFac.Enabled
                txtVPackFac.ForeColor = SystemColors.WindowText
                cboVPackFacUOM.Enabled = lblVPackFac.Enabled
            End If
            ' The model variable is set to 1.0E+35 in "1/m" whichever branch ran, so the displayed
            ' text and the stored variable are kept apart here.
            tempObject.value("1/m") = 1.0E+35


            ''''''''''''''''''''''''''''''''''''''''''''''''
            '' Set up the size
            ''''''''''''''''''''''''''''''''''''''''''''''''
            tempObject = ControlContext.Resolve(Route & "." & txtVPackSize.Tag)

            ' Same pattern as the factor, with the size read in "m" and converted to the unit
            ' chosen in cboVPackSizeUOM.
            If PackOBJ.PackSize <> 1.0E+35 Then
                LblvPackSize.Enabled = True
                txtVPackSize.Text = Utilities.FormatValue(tempObject.ConvertFromBaseUOM(tempObject.ConvertToBaseUOM(PackOBJ.PackSize, "m"), cboVPackSizeUOM.Text))
                txtVPackSize.ForeColor = Color.Gray
                txtVPackSize.Enabled = LblvPackSize.Enabled
                cboVPackSizeUOM.Enabled = LblvPackSize.Enabled
            Else
                LblvPackSize.Enabled = False

                txtVPackSize.Text = ""
                txtVPackSize.Enabled = LblvPackSize.Enabled
                txtVPackSize.ForeColor = SystemColors.WindowText
                cboVPackSizeUOM.Enabled = LblvPackSize.Enabled

            End If
            tempObject.value("m") = 1.0E+35


            ''''''''''''''''''''''''''''''''''''''''''''''''
            '' Set up the sheet thickness
            ''''''''''''''''''''''''''''''''''''''''''''''''
            If cTPSARPack.VendorName(-999).Equals("KOCH") _
                Or cTPSARPack.VendorName(-999).Equals("RASCHIG") _
                Or cTPSARPack.PackID(-999).Equals("RALU-RING") _
                Or cTPSARPack.PackID(-999).Equals("RALU-FLOW") _
                Or cTPSARPack.PackID(-999).Equals("SUPER-RING") _
                Or cTPSARPack.PackID(-999).Equals("TORUSSADDL") _
                Or cTPSARPack.PackID(-999).Equals("STORUSSDDL") _
                Or cTPSARPack.PackID(-999).Equals("RALU-PAK") _
                Or cTPSARPack.PackID(-999).Equals("SHEET-PACK") _
                Or cTPSARPack.PackID(-999).Equals("WIRE-PACK") _
                Or cTPSARPack.PackID(-999).Equals("GRID-PACK") _
                Or cTPSARPack.PackID(-999).Equals("SUPER-PAK") _
                Or Not (Not cTPSARPack.VendorName(-999).Equals("") And cTPSARPack.VendorName(-999).Equals("SULZER")) Then
                '' Greyed.
                lblVPackShtThck.Enabled = False
                ' When disabled, the thickness text is cleared. The enabled branch leaves any
                ' existing text as it is.
                txtVPackShtThck.Enabled = lblVPackShtThck.Enabled
                txtVPackShtThck.Text = ""
                cboVPackShtThckUOM.Enabled = lblVPackShtThck.Enabled
            Else
                lblVPackShtThck.Enabled = True
                txtVPackShtThck.Enabled = lblVPackShtThck.Enabled
                cboVPackShtThckUOM.Enabled = lblVPackShtThck.Enabled
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''
            '' Set up the Pressure calc.
            ''''''''''''''''''''''''''''''''''''''''''''''''
            If cTPSARPack.VendorName(-999).Equals("RASCHIG") _
                Or cTPSARPack.PackID(-999).Equals("RALU-RING") _
                Or cTPSARPack.PackID(-999).Equals("RALU-FLOW") _
                Or cTPSARPack.PackID(-999).Equals("SUPER-RING") _
                Or cTPSARPack.PackID(-999).Equals("TORUSSADDL") _
                Or cTPSARPack.PackID(-999).Equals("STORUSSDDL") _
                Or cTPSARPack.PackID(-999).Equals("RALU-PAK") _
                Or cTPSARPack.PackID(-999).Equals("SHEET-PACK") _
                Or cTPSARPack.PackID(-999).Equals("WIRE-PACK") _
                Or cTPSARPack.PackID(-999).Equals("GRID-PACK") _
                Or cTPSARPack.PackID(-999).Equals("SUPER-PAK") _
                Then

                ' For the listed vendor and packing IDs, the pressure-calculation frame follows
                ' the model variable named by the combo's Tag: it is disabled when that value is 0
                ' and enabled otherwise. For all other packings it is always enabled.
                tempObject = ControlContext.Resolve(Route & "." & cboVPackPressureCalc.Tag)
                If tempObject.value = 0 Then
                    fraVPackPressureCalc.Enabled = False
                Else
                    fraVPackPressureCalc.Enabled = True
                End If
            Else
                fraVPackPressureCalc.Enabled = True
            End If


            ''''''''''''''''''''''''''''''''''''''''''''''''
            '' Set up the surface area
            ''''''''''''''''''''''''''''''''''''''''''''''''

            tempObject = ControlContext.Resolve(Route & "." & txtVPackSurfArea.Tag)

            ' The source unit depends on the host: "m2/m3" when stand-alone and "SQM/CUM"
            ' otherwise. The same choice is used below when the value is stored.
            If PackOBJ.SurfaceArea <> 1.0E+35 Then
                If Utilities.IsStandAlone Then
                    txtVPackSurfArea.Text = Utilities.FormatValue(tempObject.ConvertFromBaseUOM(tempObject.ConvertToBaseUOM(PackOBJ.SurfaceArea, "m2/m3"), cboVPackSurfAreaUOM.Text))
                Else
                    txtVPackSurfArea.Text = Utilities.FormatValue(tempObject.ConvertFromBaseUOM(tempObject.ConvertToBaseUOM(PackOBJ.SurfaceArea, "SQM/CUM"), cboVPackSurfAreaUOM.Text))
                End If
                txtVPackSurfArea.ForeColor = Color.Gray
            Else
                txtVPackSurfArea.Text = ""
                txtVPackSurfArea.ForeColor = SystemColors.WindowText
            End If
            ' Unlike factor and size, the surface area variable receives the packing value itself,
            ' even when that value is 1.0E+35.
            If Utilities.IsStandAlone Then
                tempObject.value("m2/m3") = PackOBJ.SurfaceArea
            Else
                tempObject.value("SQM/CUM") = PackOBJ.SurfaceArea
            End If


            ''''''''''''''''''''''''''''''''''''''''''''''''
            '' Set up the void fraction
            ''''''''''''''''''''''''''''''''''''''''''''''''
            If PackOBJ.VoidFraction <> 1.0E+35 Then
                ' Void fraction is shown without unit conversion.
                txtVPackVoidFrac.Text = Utilities.FormatValue(PackOBJ.VoidFraction)
                txtVPackVoidFrac.ForeColor = Color.Gray
            Else
                txtVPackVoidFrac.Text = ""
                txtVPackVoidFrac.ForeColor = SystemColors.WindowText
            End If
            tempObject = ControlContext.Resolve(Route & "." & txtVPackVoidFrac.Tag)
            ' As with surface area, the packing value is stored directly, 1.0E+35 included.
            tempObject.value = PackOBJ.VoidFraction

            ''''''''''''''''''''''''''''''''''''''''''''''''
            '' Set up Stichlmair's parameters
            ''''''''''''''''''''''''''''''''''''''''''''''''
            If cTPSARPack.VendorName(-999).Equals("RASCHIG") _
                Or cTPSARPack.PackID(-999).Equals("RALU-RING") _
                Or cTPSARPack.PackID(-999).Equals("RALU-FLOW") _
                Or cTPSARPack.PackID(-999).Equals("SUPER-RING") _
                Or cTPSARPack.PackID(-999).Equals("TORUSSADDL") _
                Or cTPSARPack.PackID(-999).Equals("STORUSSDDL") _
                Or cTPSARPack.PackID(-999).Equals("RALU-PAK") _
                Or cTPSARPack.PackID(-999).Equals("SHEET-PACK") _
                Or cTPSARPack.PackID(-999).Equals("WIRE-PACK") _
                Or cTPSARPack.PackID(-999).Equals("GRID-PACK") _
                Or cTPSARPack.PackID(-999).Equals("SUPER-PAK") _
                Then
                '' Greyed.
                fraVPackStichlParams.Enabled = False  '' Whole group box

                txtVPackStichlParam1.Text = ""
                txtVPackStichlParam1.ForeColor = SystemColors.WindowText

                txtVPackStichlParam2.Text = ""
                txtVPackStichlParam2.ForeColor = SystemColors.WindowText

                txtVPackStichlParam3.Text = ""
                txtVPackStichlParam3.ForeColor = SystemColors.WindowText

            Else
                fraVPackStichlParams.Enabled = True


                ' Each parameter box shows its packing coefficient in gray when it differs from
                ' 1.0E+35. Its model variable is then set to 1.0E+35 regardless, as is done for
                ' factor and size.
                If PackOBJ.C1 <> 1.0E+35 Then
                    txtVPackStichlParam1.Text = Utilities.FormatValue(PackOBJ.C1)
                    txtVPackStichlParam1.ForeColor = Color.Gray
                Else
                    txtVPackStichlParam1.Text = ""
                    txtVPackStichlParam1.ForeColor = SystemColors.WindowText
                End If

                tempObject = ControlContext.Resolve(Route & "." & txtVPackStichlParam1.Tag)
                tempObject.value = 1.0E+35

                If PackOBJ.C2 <> 1.0E+35 Then
                    txtVPackStichlParam2.Text = Utilities.FormatValue(PackOBJ.C2)
                    txtVPackStichlParam2.ForeColor = Color.Gray
                Else
                    txtVPackStichlParam2.Text = ""
                    txtVPackStichlParam2.ForeColor = SystemColors.WindowText
                End If

                tempObject = ControlContext.Resolve(Route & "." & txtVPackStichlParam2.Tag)
                tempObject.value = 1.0E+35

                If PackOBJ.C3 <> 1.0E+35 Then
                    txtVPackStichlParam3.Text = Utilities.FormatValue(PackOBJ.C3)
                    txtVPackStichlParam3.ForeColor = Color.Gray
                Else
                    txtVPackStichlParam3.Text = ""
                    txtVPackStichlParam3.ForeColor = SystemColors.WindowText
                End If

                tempObject = ControlContext.Resolve(Route & "." & txtVPackStichlParam3.Tag)
                tempObject.value = 1.0E+35
            End If

            tempObject = Nothing
        Else
            '' set up for entry
            isInitialising = True

            lblVPackFac.Enabled = True
            txtVPackFac.Enabled = lblVPackFac.Enabled
            txtVPackFac.Text = ""
            txtVPackFac.ForeColor = SystemColors.WindowText
            cboVPackFacUOM.Enabled = lblVPackFac.Enabled

            LblvPackSize.Enabled = True
            txtVPackSize.Enabled = lblVPackFac.Enabled
            txtVPackSize.Text = ""
            txtVPackSize.ForeColor = SystemColors.WindowText
            cboVPackSizeUOM.Enabled = lblVPackFac.Enabled

            lblVPackShtThck.Enabled = True
            lblVPackShtThck.Visible = True
            txtVPackShtThck.Visible = True
            cboVPackShtThckUOM.Visible = True
            txtVPackShtThck.Enabled = lblVPackShtThck.Enabled
            txtVPackShtThck.Text = ""
            txtVPackShtThck.ForeColor = SystemColors.WindowText
            cboVPackShtThckUOM.Enabled = lblVPackShtThck.Enabled

            ' The pressure-calculation frame stays disabled until packing is defined. Surface
            ' area, void fraction and the three parameters are cleared but keep their enabled
            ' state.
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

            isInitialising = False
        End If

        ' This runs after both branches. Only a non-empty void fraction box is written to
        ' VoidFracAct under Route, so the manual-entry branch, which clears the box, never writes
        ' it. The value is passed as the box's text, not the raw packing number.
        If txtVPackVoidFrac.Text <> "" Then ControlContext.Resolve(Route & ".VoidFracAct").value = (txtVPackVoidFrac.Text)

    End Sub

#End Region

End Class
