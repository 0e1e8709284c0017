' Fills the heating or cooling page of a pot's heat-transfer settings. The constructor records the
' equipment type and whether the page is for heating; InitialiseFields reads both to choose which
' tag set to assign and which field groups to bind or hide. Binding follows a fixed order: tags
' first, then the base class, then the page's text and units fields, then film-coefficient state,
' then event wiring. The page finishes with the heating-option refresh and validation. The
' isInitialising flag stays True for the whole of both the constructor and InitialiseFields.
Option Strict Off
Option Explicit On 

Partial Friend Class ctlPotHT
	Inherits BatchSep.ATNodeControl

	''' <summary>
	''' The eType and isHeating values stored here are read later by InitialiseFields, so it must be
	''' called after construction.
	''' </summary>
	Public Sub New(ByVal equipType As EquipmentType, ByVal heat As Boolean)
		MyBase.New()
    isInitialising = True
    InitializeComponent()
		eType = equipType
		isHeating = heat
    isInitialising = False
	End Sub
	
	Public Overrides Sub InitialiseFields()
    isInitialising = True
    HelpProviderPotHT.HelpNamespace = ABDHelpProvider.HelpNamespace
		' Assigning the heating or cooling tags first matters, because InitialiseThermalFluidSet
		' resolves its combo's Tag further down.
		If isHeating Then
			AssignHeatingTags()
		Else
			AssignCoolingTags()
		End If
		MyBase.InitialiseFields()
		
		Utils.InitialiseCombo(cmbHeatingOption, "", Nothing)
		Utils.InitialiseText(txtDuty, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbDutyUOM, "")
		Utils.InitialiseText(txtMassBoilup, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbMassBoilupUOM, "")
		Utils.InitialiseText(txtMoleBoilup, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbMoleBoilupUOM, "")
		Utils.InitialiseText(txtHeatingTemperature, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbHeatingTemperatureUOM, "")
		
		Utils.InitialiseText(txtMedMassFlow, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbMedMassFlowUOM, "")
		
		' For an external heat exchanger the coefficient radio group is hidden, but the overall
		' heat transfer coefficient text and units are still bound.
		If eType <> EquipmentType.ExtHX Then
			Utils.InitialiseRadio(grpHeatTransferCoefficient, "", Nothing)
			Utils.InitialiseText(txtHeatingCoefficient, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbHeatingCoefficientUOM, "")
			Utils.InitialiseText(txtHeatTransferCoefficient, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbHeatTransferCoefficientUOM, "")
		Else
			grpHeatTransferCoefficient.Visible = False
			Utils.InitialiseText(txtHeatTransferCoefficient, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbHeatTransferCoefficientUOM, "")
		End If
		
		Utils.InitialiseText(txtInletMedT, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbInletMedTUOM, "")
    Utils.InitialiseText(txtMedMassFlow, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbMedMassFlowUOM, "")
    Utils.InitialiseText(txtMedSpHtCap, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbMedSpHtCapUOM, "")
		
		Utils.InitialiseRadio(grpThermalFluidProperties, "", Nothing)
		' This fills the fluid list from BSTop and selects the stored fluid.
		InitialiseThermalFluidSet(cmbSelectThermalFluid)
    If eType <> EquipmentType.ExtHX Then
      Utils.InitialiseText(txtDensity, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbDensityUOM, "")
      Utils.InitialiseText(txtThermalViscosity, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbThermalViscosityUOM, "")
      Utils.InitialiseText(txtThermalConductivity, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbThermalConductivityUOM, "")

      Utils.InitialiseText(txtFixedFilmHeatTransferCoefficient, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbFixedFilmHeatTransferCoefficientUOM, "")
      Utils.InitialiseText(txtNusseltDiameterDn, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbNusseltDiameterDnUOM, "")
      Utils.InitialiseText(txtHydraulicDiameterDh, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbHydraulicDiameterDhUOM, "")
      Utils.InitialiseText(txtCoefficientf, "", Nothing)
      Utils.InitialiseText(txtReynoldsExponentA, "", Nothing)
      Utils.InitialiseText(txtPrandtlExponentB, "", Nothing)
      Utils.InitialiseText(txtViscosityExponentC, "", Nothing)
    Else
      ' An external heat exchanger hides the density, viscosity and conductivity label, text and
      ' units controls. It also skips the film-coefficient and Sieder-Tate inputs above.
      lblDensity.Visible = False
      txtDensity.Visible = False
      cmbDensityUOM.Visible = False
      lblThermalViscosity.Visible = False
      txtThermalViscosity.Visible = False
      cmbThermalViscosityUOM.Visible = False
      lblThermalConductivity.Visible = False
      txtThermalConductivity.Visible = False
      cmbThermalConductivityUOM.Visible = False
    End If
	
		If eType <> EquipmentType.ExtHX Then
      Utils.InitialiseRadio(grpHeatTransferCoefficient, "", Nothing)
      Utils.InitialiseText(txtHeatingCoefficient, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbHeatingCoefficientUOM, "")
      Utils.InitialiseText(txtHeatTransferCoefficient, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbHeatTransferCoefficientUOM, "")
    Else
      grpHeatTransferCoefficient.Visible = False
      Utils.InitialiseText(txtHeatTransferCoefficient, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbHeatTransferCoefficientUOM, "")
    End If
		
    ' Steam specification, steam limit and maximum duty fields apply only to the heating page.
    If isHeating Then
      Utils.InitialiseCombo(cmbSteamSpec, "", Nothing)
      Utils.InitialiseText(txtSteamP, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbSteamPUOM, "")
      Utils.InitialiseText(txtSteamT, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbSteamTUOM, "")
      Utils.InitialiseCombo(cmbSteamLimit, "", Nothing)
      Utils.InitialiseText(txtSteamMassFlow, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbSteamMassFlowUOM, "")
      Utils.InitialiseText(txtMaxDuty, "", Nothing)
      Utils.InitialiseUnitsCombo(cmbMaxDutyUOM, "")
    End If

    ' The vapour fraction field is bound only for an external heat exchanger.
    If eType = EquipmentType.ExtHX Then
      Utils.InitialiseText(txtExtHXFracVap, "", Nothing)
    End If

		If eType <> EquipmentType.ExtHX Then
      ' When rdUseOpt is checked, the film coefficient inputs are disabled and InitialiseFilmHTC
      ' is skipped. Otherwise they are enabled and set from the stored choice. An external heat
      ' exchanger always enables them without reading that choice.
      If rdUseOpt.Checked = True Then
				EnableFilmHTC(False)
			Else
				EnableFilmHTC(True)
				InitialiseFilmHTC()
			End If
		Else
      EnableFilmHTC(True)
    End If

		InitialiseHandlers()
		' Removing before adding leaves exactly one subscription, even when InitialiseFields runs
		' more than once on the same control.
		RemoveHandler Me.PageValidChanged, AddressOf MyBase.PageValidChangedHandler
		AddHandler Me.PageValidChanged, New PageValidChangedEventHandler(AddressOf MyBase.PageValidChangedHandler)
		
		' Both calls run while isInitialising is still True.
		HandleHeatingOptionChange()
		Validate()
		
		isInitialising = False
	End Sub
	
	''' <summary>
	''' If the combo has an empty Tag, nothing happens. Otherwise the Tag is resolved, and the list
	''' is rebuilt from BSTop.ThermalFluidSet with a blank entry appended; for example, two fluids
	''' give three items with the blank last. The stored value is then selected.
	''' </summary>
	Private Sub InitialiseThermalFluidSet(ByVal theCombo As System.Windows.Forms.ComboBox)
		Dim theVal, strTemp
		
		Try
			
			If theCombo.Tag = "" Then Return
			
      theVal = ControlContext.resolve(theCombo.Tag)
      If theVal IsNot Nothing Then
			
        theCombo.Items.Clear()
        strTemp = BSTop.ThermalFluidSet
        If strTemp IsNot Nothing Then
          For Each fluid As String In strTemp
            theCombo.Items.Add(fluid)
          Next
			
          theCombo.Items.Add("")
          theCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
          If theCombo.Items.Count > 0 Then theCombo.SelectedItem = theVal.value
        End If
			
        ' Removing the handler first keeps a single DropDown subscription across repeated calls.
        RemoveHandler theCombo.DropDown, AddressOf Utilities.DropDownHandler
        AddHandler theCombo.DropDown, AddressOf Utilities.DropDownHandler
      End If
			
		Catch ex As Exception
			' Any exception is shown in a message box with its message, source and stack trace,
			' and focus goes back to the combo.
			Dim msgstr As String
			msgstr = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msgstr)
			theCombo.Focus()
			
		End Try
	End Sub
	
	''' <summary>
	''' The stored choice sets the radios. "Fixed" checks the fixed radio and disables the
	''' Sieder-Tate group, while "Sieder-Tate correlation" checks the correlation radio and enables
	''' it. Any other value leaves the radios as they were.
	''' </summary>
	Private Sub InitialiseFilmHTC()
		Dim theVal
		
    theVal = ControlContext.resolve(rbFixedFilmHeatTransferCoefficient.Tag)
    If theVal.value = "Fixed" Then
      rbFixedFilmHeatTransferCoefficient.Checked = True
      grpSiederTate.Enabled = False
    ElseIf theVal.value = "Sieder-Tate correlation" Then
      rbCalculateFilmHTCSiederTate.Checked = True
      grpSiederTate.Enabled = True
    End If
		
    Utils.InitialiseText(txtFixedFilmHeatTransferCoefficient, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbFixedFilmHeatTransferCoefficientUOM, "")
    Utils.InitialiseText(txtNusseltDiameterDn, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbNusseltDiameterDnUOM, "")
    Utils.InitialiseText(txtHydraulicDiameterDh, "", Nothing)
    Utils.InitialiseUnitsCombo(cmbHydraulicDiameterDhUOM, "")
    Utils.InitialiseText(txtCoefficientf, "", Nothing)
    Utils.InitialiseText(txtReynoldsExponentA, "", Nothing)
    Utils.InitialiseText(txtPrandtlExponentB, "", Nothing)
    Utils.InitialiseText(txtViscosityExponentC, "", Nothing)
		
    ' The option-change handler runs after the fields are bound, so it acts on the radio state set
    ' above.
    HandleFilmHTCOptionChange()
  End Sub

End Class
