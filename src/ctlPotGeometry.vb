''' <summary>
''' Builds and maintains a vessel ("pot") geometry tab that reads and writes geometry values on the
''' shared ControlContext model, such as orientation, head types, diameter, height or length, volume
''' and head-shape parameters. The user fixes two of diameter, height and volume through a
''' radio-button choice, and page validation derives the third. For that third value it uses
''' closed-form head volumes or, when solving for diameter with non-flat heads, a Newton iteration.
''' Field edits update the model through Utils helpers, set PotGeometryChanged and call Validate. A
''' valid derived value is then bounds-checked against the model route and written back, and
''' PageValidChanged is raised only when the page's validity flips. The isInitialising flag must be
''' true while fields are loaded, so that change handlers skip model writes and validation.
''' </summary>
Friend Class ctlPotGeometry
    Inherits ctlABSForm

#Region "Properties"
    ''' <summary>
    ''' Set by edits to geometry, head and vessel fields. Page validation writes the derived
    ''' dimension back to the model only while this is True, then clears it. If validation fails it
    ''' stays True, so the next pass tries the write again.
    ''' </summary>
    Private PotGeometryChanged As Boolean = False
    ''' <summary>
    ''' Small floor that keeps the torispherical angle formula from dividing by zero and keeps the
    ''' square root argument away from zero. NewtR declares its own local with the same value.
    ''' </summary>
    Private eps As Double = 0.00001
    ''' <summary>
    ''' Cone height and the dish and knuckle ratios, copied from the model at the start of each page
    ''' validation. CalculateHeadVolume, fDiam, fpDiam and CacheToriValues read them, so they only
    ''' hold current values after tpgPotGeometry_Validated has run.
    ''' </summary>
    Private Ch As Double, fD As Double, kD As Double
    ''' <summary>
    ''' Maps display names to model variable paths. It is filled once and handed to the import and
    ''' export vessel dialogs.
    ''' </summary>
    Public VarMap As New Hashtable
    ''' <summary>
    ''' Coefficient set by CacheToriValues so that one torispherical head's volume is Math.PI * Ta *
    ''' d^3, the form fDiam and fpDiam use. It is refreshed only when a head is torispherical.
    ''' </summary>
    Private Ta As Double
#End Region

#Region "Constructors"

    ''' <summary>
    ''' isInitialising is raised around designer setup so that change events fired while
    ''' InitializeComponent assigns values skip model writes and validation.
    ''' </summary>
    Sub New()
        isInitialising = True
        InitializeComponent()

        ' add handler for each textbox
        For Each tp As TabPage In TabPotGeometry.TabPages
            ' Each tab page is scanned for text, combo and numeric fields, descending into group
            ' boxes and panels, so that focus shows and clears field help.
            AddHandlers(tp)
        Next
        isInitialising = False
    End Sub

#End Region

#Region "Initialisation routines"

    ''' <summary>
    ''' Loads every field from the model. It does nothing until a context is attached and the
    ''' control is enabled.
    ''' </summary>
    Public Overrides Sub InitialiseFields()

        If ControlContext IsNot Nothing AndAlso IsEnabled Then

            isInitialising = True
            ' Base initialisation runs first, while isInitialising is already True, so any events
            ' it raises are suppressed here too.
            MyBase.InitialiseFields()
            HelpProviderPotGeometry.HelpNamespace = ABDHelpProvider.HelpNamespace

            ' Enable Pot Geometry Tab
            EnablePotGeometryTab()

            ' The geometry fields are loaded before the validation event is wired and before
            ' Validate runs, so the first check sees model values rather than blank controls.
            InitialisePotGeometry()

            ' wire up control event here so that first time through it isn't fired
            RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            ' Removing before adding keeps exactly one subscription when InitialiseFields runs
            ' more than once.
            AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler

            ' Validates once with the loaded values. Because isInitialising is still True, field
            ' handlers triggered here do not start a second validation.
            Validate()
            isInitialising = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the geometry fields from the model. It is also rerun after a successful vessel import.
    ''' The variable map is built only on the first call, because Hashtable.Add throws on a
    ''' duplicate key.
    ''' </summary>
    Private Sub InitialisePotGeometry()

        ' Initialise pot variable map
        If VarMap.Count = 0 Then InitialiseVarMap()

        ' Initialise pot orientation
        Utils.InitialiseCombo(cmbPotOrientation, "", Nothing)

        ' Initialise bottom, pot top head type
        Utils.InitialiseCombo(cmbPotTopHeadType, "", Nothing)
        Utils.InitialiseCombo(cmbPotBottomHeadType, "", Nothing)

        ' Applies the stored geometry specification, which checks a radio button and enables the
        ' two dimension inputs it names.
        InitialiseGeometrySpec()

        ' initialise Pot diameter
        Utils.InitialiseText(txtPotDiameter, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbPotDiameterUOM, "")

        ' initialise Pot height
        Utils.InitialiseText(txtPotHeight, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbPotHeightUOM, "")

        ' initialise Pot volume
        Utils.InitialiseText(txtPotVolume, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbPotVolumeUOM, "")

        ' initialisePot head geometry
        Utils.InitialiseText(txtConeHeight, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbConeHeightUOM, "")
        Utils.InitialiseText(txtDishRatio, "", Nothing)
        Utils.InitialiseText(txtKnuckleRatio, "", Nothing)
        ' This must follow the combo initialisation, since it decides enabled fields from the
        ' combos' SelectedItem values.
        EnableHeadTypeFields()

        Utils.InitialiseTextString(txtVesselID, "", Nothing)
        Utils.InitialiseTextString(txtVesselDescription, "", Nothing)
        ' Labels follow the model's orientation value rather than the combo.
        SetPotGeometryLabels()

    End Sub

    ''' <summary>
    ''' Keys are the display names the dialogs work with, and values are model paths. Paths outside
    ''' "Pot.*" top-level geometry, such as the HeatTransfer entries, are carried here only for
    ''' import and export.
    ''' </summary>
    Private Sub InitialiseVarMap()

        Me.VarMap.Add("Orientation", "Pot.Orientation")
        Me.VarMap.Add("Capacity", "Pot.V")
        Me.VarMap.Add("Internal Diameter", "Pot.D")
        Me.VarMap.Add("Tangent-to-Tangent Length", "Pot.L")
        Me.VarMap.Add("Vessel Mass", "Pot.Mass")
        Me.VarMap.Add("Geometry Specification", "Pot.GeometrySpec")
        Me.VarMap.Add("Top head type", "Pot.TopHead")
        Me.VarMap.Add("Bottom head type", "Pot.BottomHead")
        Me.VarMap.Add("Jacket covers bottom head", "Pot.HeatTransfer.JacketCoversHead")
        Me.VarMap.Add("Height of conical head", "Pot.ConeHeight")
        Me.VarMap.Add("Ratio of dish radius to vessel diameter", "Pot.fD")
        Me.VarMap.Add("Ratio of   knuckle radius to vessel diameter", "Pot.kD")
        Me.VarMap.Add("Height of jacket bottom from vessel bottom", "Pot.HeatTransfer.LLowJacket")
        Me.VarMap.Add("Height of jacket top from vessel bottom", "Pot.HeatTransfer.LHighJacket")
        Me.VarMap.Add("Coil heat transfer area", "Pot.HeatTransfer.ACoils")
        Me.VarMap.Add("Height of coil bottom from vessel bottom", "Pot.HeatTransfer.LLowCoils")
        Me.VarMap.Add("Height of coil top from vessel bottom", "Pot.HeatTransfer.LHighCoils")
        Me.VarMap.Add("Wall Thickness", "Pot.HeatTransfer.ThVesselWall")
        Me.VarMap.Add("Wall Conductivity", "Pot.HeatTransfer.KVesselWall")
    End Sub

    ''' <summary>
    ''' Any orientation other than "Vertical" gets the horizontal wording. For example, "Horizontal"
    ''' labels the height field "Length" and the radio buttons "Diameter + Length" and "Length +
    ''' Volume".
    ''' </summary>
    Private Sub SetPotGeometryLabels()
        If ControlContext.Pot.orientation.value = "Vertical" Then
            rbDL.Text = "Diameter + Height"
            rbLV.Text = "Height + Volume"
            lblPotHeight.Text = "Height"
        Else
            rbDL.Text = "Diameter + Length"
            rbLV.Text = "Length + Volume"
            lblPotHeight.Text = "Length"
        End If

    End Sub

    Private Sub InitialiseGeometrySpec()
        ' The stored specification names the two user-supplied dimensions, and the third is
        ' computed in validation. "LD" enables diameter and height and computes volume. A value
        ' other than LD, DV or LV leaves the radio buttons and enabled fields as they were.
        Dim geo As Object = ControlContext.Pot.GeometrySpec.value

        If geo = "LD" Then

            EnablePotGeometry(True, True, False)
            rbDL.Checked = True

        ElseIf geo = "DV" Then

            EnablePotGeometry(True, False, True)
            rbDV.Checked = True

        ElseIf geo = "LV" Then

            EnablePotGeometry(False, True, True)
            rbLV.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Walks the control tree recursively. Only GroupBox and Panel children are descended into, and
    ''' each text box, combo box and NumericUpDown gets the shared focus handlers.
    ''' </summary>
    Private Sub AddHandlers(ByVal parent As Control)
        ' set up the event handlers for each form control
        ' and recursively call this procedure to set
        ' handlers on contained controls
        For Each c As Control In parent.Controls
            ' if this is a textbox, set event handlers
            If TypeOf c Is TextBox Then
                ' On entry BSTop shows the field's description, and on leave the help area is
                ' cleared.
                AddHandler c.Enter, AddressOf Me.Field_Enter
                AddHandler c.Leave, AddressOf Me.Field_Leave
            End If

            If TypeOf c Is ComboBox Then
                AddHandler c.Enter, AddressOf Me.Field_Enter
                AddHandler c.Leave, AddressOf Me.Field_Leave
            End If

            If TypeOf c Is NumericUpDown Then
                AddHandler c.Enter, AddressOf Me.Field_Enter
                AddHandler c.Leave, AddressOf Me.Field_Leave
            End If

            ' if the control type is groupbox or panel call this sub again
            If TypeOf c Is GroupBox Or TypeOf c Is Panel Then AddHandlers(c)
        Next
    End Sub

    ''' <summary>
    ''' The geometry tab is disabled only for the "Pot" configuration with "Shortcut" model detail.
    ''' Every other combination enables it.
    ''' </summary>
    Private Sub EnablePotGeometryTab()

        Dim config As String = ControlContext.Configuration.value
        Dim modeldetail As String = ControlContext.Pot.ModelDetail.Value

        If config = "Pot" And modeldetail = "Shortcut" Then
            tpgPotGeometry.Enabled = False
        Else
            ' Activate tab
            tpgPotGeometry.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Flags for the diameter, height and volume rows. Every caller passes exactly two True values,
    ''' and the disabled row is the one validation computes.
    ''' </summary>
    Private Sub EnablePotGeometry(ByVal d As Boolean, ByVal h As Boolean, ByVal v As Boolean)

        lblPotDiameter.Enabled = d
        txtPotDiameter.Enabled = d
        cmbPotDiameterUOM.Enabled = d

        lblPotHeight.Enabled = h
        txtPotHeight.Enabled = h
        cmbPotHeightUOM.Enabled = h

        lblPotVolume.Enabled = v
        txtPotVolume.Enabled = v
        cmbPotVolumeUOM.Enabled = v

    End Sub

    ''' <summary>
    ''' Also toggles the top head label, so in horizontal mode both head labels grey out while the
    ''' top head combo stays usable.
    ''' </summary>
    Private Sub EnableBottomHead(ByVal state As Boolean)
        lblTopHead.Enabled = state
        lblBottomHead.Enabled = state
        cmbPotBottomHeadType.Enabled = state
    End Sub

    Private Sub EnablePotConeHeight(ByVal state As Boolean)
        lblConeHeight.Enabled = state
        txtConeHeight.Enabled = state
        cmbConeHeightUOM.Enabled = state
    End Sub


    Private Sub EnablePotTori(ByVal state As Boolean)
        lblDishRatio.Enabled = state
        txtDishRatio.Enabled = state
        lblKnuckleRatio.Enabled = state
        txtKnuckleRatio.Enabled = state
    End Sub

    ''' <summary>
    ''' Enables the cone-height row for a Conical head and the dish and knuckle rows for a
    ''' Torispherical head. Horizontal vessels use only the top head, because its choice is copied
    ''' to the bottom.
    ''' </summary>
    Private Sub EnableHeadTypeFields()
        If cmbPotOrientation.SelectedItem = "Horizontal" Then
            EnableBottomHead(False)
            Select Case cmbPotTopHeadType.SelectedItem
                Case "Conical"
                    EnablePotConeHeight(True)
                    EnablePotTori(False)
                Case "Torispherical"
                    EnablePotConeHeight(False)
                    EnablePotTori(True)
                Case Else
                    EnablePotConeHeight(False)
                    EnablePotTori(False)
            End Select
        Else
            ' For vertical vessels the top head sets both rows, and then the bottom head can only
            ' switch rows on, never off. For example, a Conical top with a Torispherical bottom
            ' leaves both the cone and tori rows enabled.
            EnableBottomHead(True)

            Select Case cmbPotTopHeadType.SelectedItem
                Case "Conical"
                    EnablePotConeHeight(True)
                    EnablePotTori(False)
                Case "Torispherical"
                    EnablePotConeHeight(False)
                    EnablePotTori(True)
                Case Else
                    EnablePotConeHeight(False)
                    EnablePotTori(False)
            End Select

            Select Case cmbPotBottomHeadType.SelectedItem
                Case "Conical"
                    EnablePotConeHeight(True)
                Case "Torispherical"
                    EnablePotTori(True)
                Case Else
            End Select
        End If
    End Sub
#End Region

#Region "Event handlers"

    ''' <summary>
    ''' F1 on the tab opens the help topic through the shared help provider.
    ''' </summary>
    Private Sub HH_TabPotGeometry(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles TabPotGeometry.HelpRequested
        Utilities.callHTMLHelp(ControlContext, TabPotGeometry, HelpProviderPotGeometry)
    End Sub

    ''' <summary>
    ''' sender is the focused field whose description BSTop displays.
    ''' </summary>
    Private Sub Field_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub Field_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        BSTop.ClearHelp(Me)
    End Sub

    Private Sub cmbPotOrientation_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotOrientation.SelectedValueChanged

        ' The model update runs only for user changes. The enable and label logic below also runs
        ' during initialisation, so the screen matches the loaded orientation.
        Dim cntrl As ComboBox = sender
        If Not isInitialising Then
            Utils.StringUpdate(cntrl)
            Validate()
        End If

        ' enable/disable bottom heads
        If cntrl.SelectedItem = "Horizontal" Then
            lblPotHeight.Text = "Length:"
            ' EnableHeadTypeFields disables the bottom head itself in the horizontal case.
            EnableHeadTypeFields()
        Else
            lblPotHeight.Text = "Height:"
            EnableBottomHead(True)
            EnableHeadTypeFields()
        End If
        ' This runs after the branch, so its label text, without a colon, is what finally shows.
        SetPotGeometryLabels()

        ' Validates again after the head fields are re-enabled for the new orientation.
        If Not isInitialising Then Validate()

    End Sub

    Private Sub cmbPotTopHeadType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotTopHeadType.SelectedValueChanged
        ' The field states are refreshed even while initialising. Only the model write, the change
        ' flag and validation wait for user changes.
        Dim cntrl As ComboBox = sender

        ' enable/disable tori and conical head types
        EnableHeadTypeFields()

        If Not isInitialising Then

            Utils.StringUpdate(cntrl)
            PotGeometryChanged = True

            ' set bottom head if horizontal
            If cmbPotOrientation.SelectedItem = "Horizontal" Then
                ' A horizontal vessel has identical heads, so the bottom combo mirrors the top.
                ' Changing its SelectedItem raises the bottom combo's own handler, which stores
                ' the value in the model.
                cmbPotBottomHeadType.SelectedItem = cntrl.SelectedItem
            End If

            Validate()

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the top head: refresh enabled fields, then store and validate only for user
    ''' changes.
    ''' </summary>
    Private Sub cmbPotBottomHeadType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotBottomHeadType.SelectedValueChanged
        Dim cntrl As ComboBox = sender

        ' enable/disable tori and conical head types
        EnableHeadTypeFields()

        If Not isInitialising Then
            Utils.StringUpdate(cntrl)
            PotGeometryChanged = True
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Diameter and height are entered and volume is derived, matching how InitialiseGeometrySpec
    ''' treats "LD".
    ''' </summary>
    Private Sub rbDL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDL.CheckedChanged
        EnablePotGeometry(True, True, False)
        If Not isInitialising Then
            ControlContext.Pot.GeometrySpec.value = "LD"
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Diameter and volume are entered and height is derived in validation.
    ''' </summary>
    Private Sub rbDV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDV.CheckedChanged
        EnablePotGeometry(True, False, True)
        If Not isInitialising Then
            ControlContext.Pot.GeometrySpec.value = "DV"
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Height and volume are entered and diameter is derived in validation, by Newton iteration
    ''' when a head is not flat.
    ''' </summary>
    Private Sub rbHV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLV.CheckedChanged
        EnablePotGeometry(False, True, True)
        If Not isInitialising Then
            ControlContext.Pot.GeometrySpec.value = "LV"
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' The number is committed when focus leaves the field, and the change flag is set before
    ''' validating so that the derived value is written back.
    ''' </summary>
    Private Sub txtPotDiameter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotDiameter.Leave
        Utils.NumberUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtPotDiameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotDiameter.KeyPress
        ' ChrW(13) is the Enter key. It commits the value the same way Leave does, and setting
        ' e.Handled stops further default handling of the key.
        If e.KeyChar = ChrW(13) Then
            Utils.NumberUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPotHeight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotHeight.Leave
        Utils.NumberUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtPotHeight_Keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotHeight.KeyPress
        If e.KeyChar = ChrW(13) Then
            Utils.NumberUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPotVolume_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotVolume.Leave
        Utils.NumberUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtPotVolume_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotVolume.KeyPress
        If e.KeyChar = ChrW(13) Then
            Utils.NumberUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A unit change passes both the unit combo and its text box to UnitsUpdate. It does not set
    ''' PotGeometryChanged, so a unit change alone does not trigger a derived write.
    ''' </summary>
    Private Sub cmbPotDiameterUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotDiameterUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, txtPotDiameter)
            If Not isInitialising Then Validate()
        End If
    End Sub

    Private Sub cmbPotHeightUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotHeightUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, txtPotHeight)
            If Not isInitialising Then Validate()
        End If
    End Sub

    Private Sub cmbPotVolumeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotVolumeUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, txtPotVolume)
            If Not isInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' The cone height reaches the geometry calculations through the model's Pot.ConeHeight, which
    ''' validation reads into Ch.
    ''' </summary>
    Private Sub txtConeHeight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConeHeight.Leave
        Utils.NumberUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtConeHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConeHeight.KeyPress
        If e.KeyChar = ChrW(13) Then
            Utils.NumberUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub cmbConeHeightUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbConeHeightUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, txtConeHeight)
            If Not isInitialising Then Validate()
        End If
    End Sub

    ''' <summary>
    ''' The dish ratio becomes fD on the next validation, through the model.
    ''' </summary>
    Private Sub txtDishRatio_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDishRatio.Leave
        Utils.NumberUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtDishRatio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDishRatio.KeyPress
        If e.KeyChar = ChrW(13) Then
            Utils.NumberUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The knuckle ratio becomes kD on the next validation. Together with fD it sets the
    ''' torispherical angle.
    ''' </summary>
    Private Sub txtKnuckleRatio_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKnuckleRatio.Leave
        Utils.NumberUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtKnuckleRatio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKnuckleRatio.KeyPress
        If e.KeyChar = ChrW(13) Then
            Utils.NumberUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Vessel identity text is stored as a string, and it still sets PotGeometryChanged and
    ''' validates like the numeric fields.
    ''' </summary>
    Private Sub txtVesselID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVesselID.Leave
        Utils.StringUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtVesselID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVesselID.KeyPress
        If e.KeyChar = ChrW(13) Then
            Utils.StringUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub txtVesselDescription_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVesselDescription.Leave
        Utils.StringUpdate(sender)
        PotGeometryChanged = True
        If Not isInitialising Then Validate()
    End Sub

    Private Sub txtVesselDescription_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVesselDescription.KeyPress
        If e.KeyChar = ChrW(13) Then
            Utils.StringUpdate(sender)
            PotGeometryChanged = True
            If Not isInitialising Then Validate()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The dialog receives this control and the variable map. Only an OK result reloads the fields
    ''' from the model.
    ''' </summary>
    Private Sub btnImportVessel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportVessel.Click
        Dim dlg As New dlgImportVessel(Me, VarMap)
        Dim dlgresult As DialogResult = dlg.ShowDialog()

        If dlgresult = Windows.Forms.DialogResult.OK Then
            InitialisePotGeometry()
        End If
    End Sub

    ''' <summary>
    ''' Export needs no reload, so the dialog result is not examined.
    ''' </summary>
    Private Sub btnExportVessel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportVessel.Click
        Dim dlg As New dlgExportVessel(Me, VarMap)
        dlg.ShowDialog()
    End Sub


#End Region

#Region "ACM Variable routines"
    Public Overrides Sub ACMValueChanged(ByVal [var] As String)
        ' Variables whose upper-cased name contains "_OP(" or "_TIME(" are ignored entirely, and
        ' no validation runs for them.
        If Not ([var].ToUpper.Contains("_OP(") Or [var].ToUpper.Contains("_TIME(")) Then

            ' A change to the variable held in ACMValidAtt is passed to the validity handler.
            If [var] = Me.ACMValidAtt Then ValidAttHandler([var])
            ' A name starting with "Pot" and ending in ".D", ".V" or ".L" is passed on. For
            ' example "Pot.D" passes, while "Pot.HeatTransfer.LLowJacket" does not.
            ' UpdatePotGeometry then matches only the exact top-level names.
            If System.Text.RegularExpressions.Regex.IsMatch([var], "^(Pot)") AndAlso _
                System.Text.RegularExpressions.Regex.IsMatch([var], "\.[DVL]$") Then
                UpdatePotGeometry([var])
            End If

            ' Every change that passes the filter revalidates, so derived values track model
            ' changes.
            Validate()
        End If
    End Sub

    Private Sub UpdatePotGeometry(ByVal [var] As String)
        ' update context view with new value, and push units
        Dim value As Double = Utilities.FormatValue(ControlContext.resolve([var]).value("CurrentUnits"))
        ' The value comes from the model in its current display units. The anchored patterns mean
        ' only Pot.D, Pot.L and Pot.V reach a text box, and Pot.L is shown in the height field.
        If System.Text.RegularExpressions.Regex.IsMatch([var], "^(Pot)\.D$") Then
            txtPotDiameter.Text = value
        End If
        If System.Text.RegularExpressions.Regex.IsMatch([var], "^(Pot)\.L$") Then
            txtPotHeight.Text = value
        End If
        If System.Text.RegularExpressions.Regex.IsMatch([var], "^(Pot)\.V$") Then
            txtPotVolume.Text = value
        End If
    End Sub

    ''' <summary>
    ''' sender is treated as an ATNodeControl. Its tree-node icon becomes image 0 when valid and
    ''' image 1 when invalid.
    ''' </summary>
    Private Sub ValidChangeHandler(ByVal sender As ctlABSForm)
        ' On valid changing ov any sub-control
        Dim ATNode As ATNodeControl = sender

        If ATNode.Valid Then
            ATNode.TreeNode.ImageIndex = 0
            ATNode.TreeNode.SelectedImageIndex = 0
            Validate()
        Else
            ATNode.TreeNode.ImageIndex = 1
            ATNode.TreeNode.SelectedImageIndex = 1
            ' An invalid child marks this form invalid directly, without rerunning page
            ' validation.
            Valid = False
        End If

    End Sub
#End Region

#Region "Validation Handlers"

    ''' <summary>
    ''' Raised by page validation only when a page's validity changes. InitialiseFields routes it to
    ''' the base handler.
    ''' </summary>
    Public Event PageValidChanged(ByVal sender As TabPage, ByVal state As Boolean)
    Public Event ValidChanged(ByVal sender As ctlABSForm)

    ''' <summary>
    ''' Runs the tab's page checks first, so the base validation sees their results, then returns
    ''' the Valid property.
    ''' </summary>
    Public Overloads Overrides Function Validate() As Boolean
        Dim e As New System.EventArgs

        tabPotGeometryTabs_Validated(TabPotGeometry, e)
        MyBase.Validate()
        Return Valid
    End Function

    Private Sub tabPotGeometryTabs_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPotGeometry.Validated
        ' ErrorMsg is cleared before the page check, and whatever it holds afterwards is shown in
        ' BSTop's help area.
        ErrorMsg = ""
        tpgPotGeometry_Validated(tpgPotGeometry, e)
        BSTop.ShowHelp(ErrorMsg)
    End Sub

    Private Sub tpgPotGeometry_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpgPotGeometry.Validated

        ' do validation when entering an invalid page in the tabset and set message
        Dim newValid As Boolean = True
        ' The page's previous validity is compared at the end, so PageValidChanged fires only on a
        ' transition.
        Dim oldValid As Boolean = Utils.PageValidP(sender)
        Dim geo As String = ControlContext.Pot.GeometrySpec.value
        Dim topheadtype As String = ControlContext.Pot.TopHead.value
        Dim bottomheadtype As String = ControlContext.Pot.BottomHead.value
        ' Height is read from the model's L variable, which holds height for vertical vessels and
        ' length for horizontal ones.
        Dim height As Double = ControlContext.Pot.L.value
        Dim diameter As Double = ControlContext.Pot.D.value
        Dim volume As Double = ControlContext.Pot.V.value
        Dim errMsg As String = ""

        ' set head geometry values for valid range and head volume calcs
        Ch = ControlContext.Pot.ConeHeight.value
        ' These are copied from the model before any head volume is computed, because the
        ' calculation routines read these fields.
        fD = ControlContext.Pot.fd.value
        kD = ControlContext.Pot.kd.value

        ' Check head geometry
        If GetHeadType(topheadtype) = HeadType.Torispherical _
            Or GetHeadType(bottomheadtype) = HeadType.Torispherical Then
            ' check the tori values are valid and cache dependent values
            CacheToriValues()
        End If

        ' set unkown necessary values according to varspec
        Select Case geo
            ' The variable not named by the specification is recomputed from the other two and the
            ' head types. For example, flat heads with D = 2 and L = 3 give V = π/4·4·3 ≈ 9.42.
            Case "LD"
                ' calculate Volume
                volume = CalculateVolume(topheadtype, bottomheadtype, diameter, height)
            ' Height is what remains after the head volumes are subtracted. It can come out
            ' negative, which the height check below reports.
            Case "DV"
                ' calculate height
                height = CalculateHeight(topheadtype, bottomheadtype, diameter, volume)
            ' CalculateDiameter returns 0 when Newton's method fails to converge, and the diameter
            ' check then reports an error.
            Case "LV"
                ' calculate diameter
                diameter = CalculateDiameter(topheadtype, bottomheadtype, height, volume)
        End Select

        ' check all variables are valid
        If diameter <= 0 Then
            ' Diameter and volume must both be strictly positive.
            errMsg = "Invalid diameter for pot, " & diameter
            AppendMsg(errMsg)
            ErrProvider.SetError(lblPotDiameter, errMsg)
            newValid = False
        Else
            ErrProvider.SetError(lblPotDiameter, "")
        End If

        If volume <= 0 Then
            errMsg = "Invalid volume for pot, " & volume
            AppendMsg(errMsg)
            ErrProvider.SetError(lblPotVolume, errMsg)
            newValid = False
        Else
            ErrProvider.SetError(lblPotVolume, "")
        End If

        ' A cylinder with two flat heads needs a positive height. With any shaped head a zero
        ' height is accepted, since the heads alone hold volume. For example, two hemispherical
        ' heads at D = 2 and L = 0 give about 4.19.
        If (topheadtype = "Flat" And bottomheadtype = "Flat" And height <= 0) Then
            errMsg = "Invalid height for pot " & height
            AppendMsg(errMsg)
            ErrProvider.SetError(lblPotHeight, errMsg)
            newValid = False
        ElseIf Not (topheadtype = "Flat" And bottomheadtype = "Flat") And height < 0 Then
            errMsg = "Invalid height for pot " & height
            AppendMsg(errMsg)
            ErrProvider.SetError(lblPotHeight, errMsg)
            newValid = False
        Else
            ErrProvider.SetError(lblPotHeight, "")
        End If

        ' only update model if the values have changed and all values are valid
        If newValid Then
            ' All three error markers are cleared before any derived value is written back.
            ErrProvider.SetError(lblPotHeight, "")
            ErrProvider.SetError(lblPotDiameter, "")
            ErrProvider.SetError(lblPotVolume, "")

            ' Only the derived variable is written, and only when it differs from the model.
            ' Bounds are checked in the model's own units, because the False argument skips
            ' current-unit bounds.
            If PotGeometryChanged Then
                ' check previous model values are different from current
                Select Case geo
                    Case "LD"
                        ' check previous model values are different from current
                        If ControlContext.Pot.V.value <> volume Then
                            ' An out-of-bounds volume is not written, and the page becomes
                            ' invalid.
                            If BoundsCheckValue(volume, "Pot.V", False) Then
                                ControlContext.Pot.V.value = volume
                                ErrProvider.SetError(lblPotVolume, "")
                            Else
                                errMsg = "Out of Bounds error"
                                AppendMsg(errMsg)
                                ErrProvider.SetError(lblPotVolume, errMsg)
                                newValid = False
                            End If
                        End If
                    Case "DV"
                        ' check for change in model value
                        If ControlContext.Pot.L.value <> height Then
                            If BoundsCheckValue(height, "Pot.L", False) Then
                                ControlContext.Pot.L.value = height
                                ErrProvider.SetError(lblPotHeight, "")
                            Else
                                errMsg = "Out of Bounds error"
                                AppendMsg(errMsg)
                                ErrProvider.SetError(lblPotHeight, errMsg)
                                newValid = False
                            End If
                        End If
                    Case "LV"
                        ' check for change in model value
                        If ControlContext.Pot.D.value <> diameter Then
                            If BoundsCheckValue(diameter, "Pot.D", False) Then
                                ControlContext.Pot.D.value = diameter
                                ErrProvider.SetError(lblPotDiameter, "")
                            Else
                                errMsg = "Out of Bounds error"
                                AppendMsg(errMsg)
                                ErrProvider.SetError(lblPotDiameter, errMsg)
                                newValid = False
                            End If
                        End If
                End Select
                ' The flag is cleared even if the bounds check failed, so the next write needs
                ' another field edit.
                PotGeometryChanged = False
            End If

        End If

        ' Listeners hear only about changes in validity, not every validation pass.
        If oldValid <> newValid Then
            RaiseEvent PageValidChanged(sender, newValid)
        End If

    End Sub
#End Region

#Region "Head volume calcs"

    ' enum for head types with bitwise values so a unique sum value can be used
    Private Enum HeadType
        ''' <summary>
        ''' Each type has its own bit, so the sum of two head types is unique and does not depend on
        ''' order. For example, Flat + Conical = 9 and Conical + Flat = 9, and no other pair sums to
        ''' 9. fDiam and fpDiam switch on these sums.
        ''' </summary>
        Flat = 1
        Elliptical = 2
        Hemispherical = 4
        Conical = 8
        Torispherical = 16
    End Enum

    ''' <summary>
    ''' An unrecognised head-type string maps to 0.
    ''' </summary>
    Private Function GetHeadType(ByVal ht As String) As Integer
        ' gets the enum value for the head type string
        Select Case ht
            Case "Flat"
                Return HeadType.Flat
            Case "Elliptical"
                Return HeadType.Elliptical
            Case "Hemispherical"
                Return HeadType.Hemispherical
            Case "Conical"
                Return HeadType.Conical
            Case "Torispherical"
                Return HeadType.Torispherical
            Case Else
                ' error: should never be returned
                Return 0
        End Select

    End Function

    Private Function CalculateVolume(ByVal ht1 As String, ByVal ht2 As String, _
                ByVal d As Double, ByVal l As Double) As Double
        ' given the head types and dimensions return the total volume including heads
        Dim cylindervol As Double = Math.PI / 4 * d * d * l
        ' Each head adds its own volume at the same diameter. Flat heads add 0, and an
        ' unrecognised type also adds 0.
        Dim head1vol As Double = CalculateHeadVolume(ht1, d)
        Dim head2vol As Double = CalculateHeadVolume(ht2, d)
        Return cylindervol + head1vol + head2vol

    End Function

    ''' <summary>
    ''' Returns one head's volume for diameter d, using Ch, fD and kD as last loaded by validation.
    ''' For example, with d = 2 an elliptical head is 8π/24 ≈ 1.05, a hemispherical head is 8π/12 ≈
    ''' 2.09, and a conical head with Ch = 0.6 is 4π·0.6/12 ≈ 0.63.
    ''' </summary>
    Private Function CalculateHeadVolume(ByVal ht As String, ByVal d As Double) As Double
        ' given a head type and diameter, return the defined volume

        Dim constV As Double = 0
        Dim beta As Double
        Dim c1 As Double, c2 As Double, c3 As Double, c4 As Double, c5 As Double

        Select Case ht
            Case "Flat"
                ' nothing happens to vol and area
                constV = 0

            ' The elliptical volume is half that of the hemisphere, πd³/24.
            Case "Elliptical"
                ' add the elliptical head volume, add it to the total volume
                constV = d * d * d * Math.PI / 24

            Case "Hemispherical"
                ' add the hemispherical head volume
                constV = d * d * d * Math.PI / 12

            ' The conical head is a cone of base diameter d and height Ch.
            Case "Conical"
                ' add the conical head volume
                constV = d * d * Math.PI * Ch / 12

            Case "Torispherical"
                ' determine torispherical head volumn
                beta = Math.Asin((1 - 2 * kD) / Math.Max(2 * (fD - kD), eps))
                ' The angle uses the same expression as CacheToriValues. The denominator is
                ' floored at eps, so fD ≤ kD does not divide by zero. For example, fD = 1 and kD =
                ' 0.1 give asin(0.8/1.8) ≈ 0.461 rad.
                c1 = fD * d * (1 - Math.Cos(beta))
                c2 = kD * d * Math.Cos(beta)
                c3 = 2 * fD * d * Math.Sin(beta)
                c4 = kD * kD * d * d * Math.Sin(beta) * Math.Sin(beta)
                c5 = 2 * c2
                ' Each c term scales linearly with d (c4 with d²), so the result scales with d³.
                ' That matches the π·Ta·d³ form the Newton functions use.
                constV = Math.PI / 4 * (2 * c1 * c1 * c1 / 3 + _
                            c1 * c3 * c3 / 2) + _
                            Math.PI * c5 / 2 * ((d / 2 - kD * d) * (d / 2 - kD * d) + _
                            c4) + _
                            Math.PI * c5 * c5 * c5 / 12 + _
                            Math.PI * d * (1 - 2 * kD) * (c5 * Math.Sqrt(Math.Max(eps * eps, c4)) / 4 + _
                            kD * kD * d * d / 2 * Math.Asin(Math.Cos(beta)))


        End Select

        ' Unmatched head types fall through with constV still 0.
        Return constV

    End Function

    ''' <summary>
    ''' Inverts V = π/4·d²·L + heads. For example, with hemispherical heads at d = 2 and V = 3, the
    ''' cylinder part is 3 − 4.19 = −1.19, giving L ≈ −0.38, which validation rejects.
    ''' </summary>
    Private Function CalculateHeight(ByVal ht1 As String, ByVal ht2 As String, ByVal d As Double, ByVal v As Double) As Double
        ' given the head types, diameter and volume return the cylinder height
        Dim l As Double, vcylinder As Double, vhead1 As Double, vhead2 As Double

        ' Calculate the height excluding the head types
        vcylinder = Math.PI / 4 * d * d * l
        vhead1 = Me.CalculateHeadVolume(ht1, d)
        vhead2 = Me.CalculateHeadVolume(ht2, d)
        ' The cylinder volume is recomputed here from the total volume minus both heads.
        vcylinder = v - vhead1 - vhead2
        ' Double arithmetic gives infinity or NaN rather than throwing when d is 0.
        l = 4 * vcylinder / (Math.PI * d * d)

        ' return the height value
        Return l

    End Function

    ''' <summary>
    ''' Solves for the diameter that gives volume v at length l with the given heads.
    ''' </summary>
    Private Function CalculateDiameter(ByVal ht1 As String, ByVal ht2 As String, ByVal l As Double, ByVal v As Double) As Double

        Dim d As Double

        ' get initial guess using simple cylinder
        If l = 0 Then
            ' With zero length there is no cylinder to size from, so the iteration starts from a
            ' diameter of 1.
            d = 1
        Else
            ' Starts from a plain cylinder. For example, l = 4 and v = π give d = √(4π/4π) = 1.
            d = Math.Sqrt(4 * v / (Math.PI * l))
        End If

        ' iterate to get better guess at diameter using head types
        Dim ht As Integer = GetHeadType(ht1) + GetHeadType(ht2)
        ' Two flat heads make the cylinder formula exact, so no iteration is needed.
        If Not (ht1 = "Flat" And ht2 = "Flat") Then
            d = NewtR(ht, l, v, d)
        End If

        ' return value of diameter of the pot
        Return d
    End Function

#Region "Numerical routines to calculate cylinder diameter when heads present"

    ''' <summary>
    ''' Finds x with fDiam(ht, l, x) = v. fpDiam supplies the derivative of v − fDiam, which gives
    ''' the update step below. It returns 0 when the iteration stops without convergence.
    ''' </summary>
    Private Function NewtR(ByVal ht As Integer, ByVal l As Double, ByVal v As Double, ByVal d As Double, Optional ByVal maxit As Integer = 1000) As Double
        'Newton's method to find a zero of a nonlinear function

        Dim it As Integer, eps As Double = 0.00001, xprev As Double


        it = 0
        xprev = 0
        ' xprev starts at 0, so the loop runs at least once unless the guess is within eps of 0.
        ' It stops when successive guesses differ by no more than eps, or when the iteration limit
        ' has passed.
        While it <= maxit And Math.Abs(d - xprev) > eps
            xprev = d
            ' A worked step for Flat + Hemispherical with l = 1 and v = π/3: starting from 1.155,
            ' fDiam gives 1.450, v − fDiam = −0.403, and fpDiam = −2.861. The next guess is then
            ' 1.155 − 0.141 ≈ 1.014, on its way to 1.
            d = d - (v - Me.fDiam(ht, l, d)) / Me.fpDiam(ht, l, d)
            it = it + 1
        End While

        ' Only a converged result is returned, and anything else yields 0.
        If Math.Abs(d - xprev) < eps Then
            Return d
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Total volume as a function of diameter x for each unordered head pair, built from the
    ''' cylinder plus both head volumes. For example, Flat + Elliptical gives πx²l/4 + πx³/24 =
    ''' π/24·x²(6l + x).
    ''' </summary>
    Private Function fDiam(ByVal ht As Integer, ByVal l As Double, ByVal x As Double) As Double
        ' returns the function being solved by the newton solver
        Select Case ht
            ' Flat + Flat is never reached through CalculateDiameter, which skips the iteration
            ' for that pair.
            Case HeadType.Flat + HeadType.Flat
                Return Math.PI / 4 * x * x * l
            Case HeadType.Flat + HeadType.Elliptical
                Return Math.PI / 24 * x * x * (6 * l + x)
            Case HeadType.Elliptical + HeadType.Elliptical
                Return Math.PI / 12 * x * x * (x + 3 * l)
            Case HeadType.Flat + HeadType.Hemispherical
                Return Math.PI / 12 * x * x * (x + 3 * l)
            Case HeadType.Elliptical + HeadType.Hemispherical
                Return Math.PI / 8 * x * x * (x + 2 * l)
            Case HeadType.Hemispherical + HeadType.Hemispherical
                Return Math.PI / 12 * x * x * (2 * x + 3 * l)
            Case HeadType.Flat + HeadType.Conical
                Return Math.PI / 12 * x * x * (3 * l + Ch)
            Case HeadType.Elliptical + HeadType.Conical
                Return Math.PI / 24 * x * x * (6 * l + 2 * Ch + x)
            Case HeadType.Hemispherical + HeadType.Conical
                Return Math.PI / 12 * x * x * (3 * l + Ch + x)
            Case HeadType.Conical + HeadType.Conical
                Return Math.PI / 12 * x * x * (3 * l + 2 * Ch)
            ' The torispherical terms rely on Ta, which is valid only after CacheToriValues has
            ' run in this validation pass.
            Case HeadType.Flat + HeadType.Torispherical
                Return Math.PI * x * x * (l / 4 + Ta * x)
            Case HeadType.Elliptical + HeadType.Torispherical
                Return Math.PI * x * x * (l / 4 + Ta * x + x / 24)
            Case HeadType.Hemispherical + HeadType.Torispherical
                Return Math.PI * x * x * (l / 4 + Ta * x + x / 12)
            Case HeadType.Conical + HeadType.Torispherical
                Return Math.PI * x * x * (l / 4 + Ta * x + Ch / 12)
            Case HeadType.Torispherical + HeadType.Torispherical
                Return Math.PI * x * x * (l / 4 + 2 * Ta * x)
            ' An unknown sum gives 0, and fpDiam likewise gives 0 for it.
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Each case is the negated derivative of the matching fDiam case, that is, d/dx of (v −
    ''' fDiam). For Flat + Flat, d/dx(πx²l/4) = πxl/2, returned as −πxl/2.
    ''' </summary>
    Private Function fpDiam(ByVal ht As Integer, ByVal l As Double, ByVal x As Double) As Double
        ' returns the first derivative of the function being solved by the newton solver
        Select Case ht
            Case HeadType.Flat + HeadType.Flat
                Return -Math.PI / 2 * x * l
            Case HeadType.Flat + HeadType.Elliptical
                Return -Math.PI / 8 * x * (4 * l + x)
            Case HeadType.Elliptical + HeadType.Elliptical
                Return -Math.PI / 4 * x * (2 * l + x)
            Case HeadType.Flat + HeadType.Hemispherical
                Return -Math.PI / 4 * x * (2 * l + x)
            Case HeadType.Elliptical + HeadType.Hemispherical
                Return -Math.PI / 8 * x * (4 * l + 3 * x)
            Case HeadType.Hemispherical + HeadType.Hemispherical
                Return -Math.PI / 2 * x * (x + l)
            Case HeadType.Flat + HeadType.Conical
                Return -Math.PI / 6 * x * (3 * l + Ch)
            Case HeadType.Elliptical + HeadType.Conical
                Return -Math.PI / 24 * x * (4 * Ch + 3 * (4 * l + x))
            Case HeadType.Hemispherical + HeadType.Conical
                Return -Math.PI / 12 * x * (6 * l + 2 * Ch + 3 * x)
            Case HeadType.Conical + HeadType.Conical
                Return -Math.PI / 6 * x * (3 * l + 2 * Ch)
            Case HeadType.Flat + HeadType.Torispherical
                Return -(Math.PI * x / 2) * (l + 6 * Ta * x)
            Case HeadType.Elliptical + HeadType.Torispherical
                Return -(Math.PI * x / 8) * (4 * l + 24 * Ta * x + x)
            Case HeadType.Hemispherical + HeadType.Torispherical
                Return -(Math.PI * x / 4) * (2 * l + 12 * Ta * x + x)
            Case HeadType.Conical + HeadType.Torispherical
                Return -(Math.PI * x / 6) * (Ch + 3 * (l + 6 * Ta * x))
            Case HeadType.Torispherical + HeadType.Torispherical
                Return -(Math.PI * x / 2) * (l + 12 * Ta * x)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Computes Ta from fD and kD through the same angle expression as the head volume. It is
    ''' called from validation only when either head is torispherical, so Ta keeps its older value
    ''' otherwise.
    ''' </summary>
    Private Sub CacheToriValues()
        ' calculates the dependant variables for a given kD and fD ratio for
        ' torispherical heads

        Dim beta As Double = Math.Asin((1 - 2 * kD) / Math.Max(2 * (fD - kD), eps))
        Dim kD2 As Double = kD * kD
        Dim kD3 As Double = kD2 * kD
        Dim sb2 As Double = Math.Sin(beta) * Math.Sin(beta)
        Dim cb2 As Double = Math.Cos(beta) * Math.Cos(beta)
        Dim cb3 As Double = cb2 * Math.Cos(beta)

        ' sets top head values globally to make calling for other heads that
        ' share coefficients more efficient/easier
        Ta = fD * fD * fD / 6 * (1 - 3 * Math.Cos(beta) + 3 * cb2 - cb3 + 3 * sb2 - 3 * Math.Cos(beta) * sb2) + _
            Math.Cos(beta) / 4 * (kD - 2 * kD2 + 4 * kD3) + _
            kD3 * Math.Cos(beta) * (sb2 + 2 * cb2 / 3) + _
            Math.Cos(beta) * Math.Sin(beta) * (kD2 / 2 - kD3) + _
            Math.Asin(Math.Cos(beta)) / 2 * (kD2 - kD3)
    End Sub

    ''' <summary>
    ''' Reports whether val lies within the route's lower and upper bounds, with both ends
    ''' inclusive. With bUseCurrentUnits False the model's own-unit bounds are used. For example,
    ''' with bounds 0 to 10, a value of 10 passes and 12 fails.
    ''' </summary>
    Private Function BoundsCheckValue(ByVal val As Double, ByVal route As String, Optional ByVal bUseCurrentUnits As Boolean = True) As Boolean

        Dim lLower As Double, lUpper As Double, sDesc As String

        If bUseCurrentUnits Then
            lLower = ControlContext.resolve(route).lower("CurrentUnits")
            lUpper = ControlContext.resolve(route).upper("CurrentUnits")
        Else
            lLower = ControlContext.resolve(route).lower
            lUpper = ControlContext.resolve(route).upper
        End If

        Try
            ' An out-of-range value throws a range exception that the Catch blocks below turn into
            ' a False result, so callers receive only a Boolean.
            If val < lLower Then
                sDesc = ControlContext.resolve(route).Description
                Throw New BatchSepTooLowValueException("Value for " & sDesc & " is out of range." & vbCrLf & "It must be between " & _
                                                       lLower & " and " & lUpper)
            ElseIf val > lUpper Then
                sDesc = ControlContext.resolve(route).Description
                Throw New BatchSepTooHighValueException("Value for " & sDesc & " is out of range." & vbCrLf & "It must be between " & _
                                                        lLower & " and " & lUpper)
            Else
                BoundsCheckValue = True
            End If
        Catch ex As BatchSepTooLowValueException
            BoundsCheckValue = False
        Catch ex As BatchSepTooHighValueException
            BoundsCheckValue = False
        End Try

    End Function
#End Region

#End Region

End Class
