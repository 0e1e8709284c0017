' Fills and configures the side-draw grid of the receivers control from the values held in
' ControlContext. PopulateSideDraws brings the SideDraws table into line with the side-draw names
' in ControlContext.SDRec. It removes rows that are no longer listed, adds new ones and copies
' each draw's stage, phase, flow basis and product stream into its row. SetStyleOptions,
' SetValidPhases and SetValidProdStreams fill the grid column editors with the allowed choices and
' set column defaults, which NewRow then gives to rows that PopulateSideDraws adds.
' InitialiseEventHandlers, InitialiseHandlers and InitialiseInfo wire the receiver spinners and
' labels to shared handlers and register info bubble texts keyed by label name.
Imports RenaissanceGlobals

Partial Friend Class ctlReceivers
    Inherits ctlABSForm

#Region " Form Elements - Main Entry Point for ctlReceivers form"


    ''' <summary>
    ''' Works in three passes: it collects the names of stale rows, deletes those rows, then adds or
    ''' refreshes one row per listed name. Rows.Find and Rows.Contains need a primary key on the
    ''' table, so Name is expected to be that key.
    ''' </summary>
    Private Sub PopulateSideDraws()
        Dim sds As Object
        Dim sdi As Integer
        Dim Sidedraw As System.Data.DataRow
        Dim OldList As New Collection
        Dim SideDrawName, ConfigResolved As String
        Dim known As Boolean = False
        Dim Row As System.Data.DataRow

        ' sds is late-bound and read by index from 1 to count, so it is used as a 1-based
        ' collection of names; when it is Nothing the table is left as it is.
        sds = ControlContext.SDRec.value
        ConfigResolved = ControlContext.Configuration.value
        If Not (sds Is Nothing) Then
            ' The phase choices are rebuilt only when at least one side draw exists and the
            ' configuration is the batch distillation column.
            If (sds.count > 0) And (ConfigResolved = "Batch distillation column") Then
                SetValidPhases()
            End If
            'Find out which rows are in the table, but no longer in the model
            'and save the name temporarily in a Collection - we then delete the 
            'row from the table in a second stage. (See Safety Warning below.)
            For Each Row In SideDraws.Rows
                ' Reset for each row; a row survives only if its Name equals one of the sds
                ' entries. Example: rows A, B and C with sds {A, C} put B into OldList.
                known = False
                For sdi = 1 To sds.count
                    SideDrawName = sds.item(sdi)
                    If Row("Name") = SideDrawName Then
                        known = True
                        Exit For
                    End If
                Next
                If Not (known) Then
                    ' Only the name is kept; the deletion pass looks the row up again by key.
                    OldList.Add(Row("Name"))
                End If
            Next
            ' Safety Warning - we cannot remove a row from a table while a For - each - 
            'next loop is iterating through the rows collection - it's because we are 
            'changing the collection while iterating over it - and will cause an error 
            'in the code.
            'Instead what you do is loop through your collection twice - the first time 
            'you get the keys of the rows you just set with the code above that need to 
            'be removed and you add the keys to a collection.  Once you are done setting
            'all the defaults, then you loop through the collection you just filled in 
            'with the key values that need to be removed, and then you can delete them 
            'both from the collection and the table.

            For Each SideDrawName In OldList
                ' Each name in OldList came from an existing row, so the key lookup is expected to
                ' find it.
                Row = SideDraws.Rows.Find(SideDrawName)
                SideDraws.Rows.Remove(Row)
            Next
            'Find all the Side draws currently listed in the subunit
            For sdi = 1 To sds.count
                SideDrawName = sds.item(sdi)
                ' Checking Contains first avoids adding a second row with the same key, which
                ' Rows.Add would reject on a primary key column.
                If SideDraws.Rows.Contains(SideDrawName) Then
                    'Fine, the name is already known, get the ref
                    Sidedraw = SideDraws.Rows.Find(SideDrawName)
                Else
                    'Ok, add it to the table and get the ref
                    Sidedraw = SideDraws.NewRow()
                    Sidedraw("Name") = SideDrawName
                    ' NewRow has already applied the column DefaultValues, such as the Phase and
                    ' ProdStream defaults set in SetStyleOptions, before the values below are
                    ' written.
                    SideDraws.Rows.Add(Sidedraw)
                End If
                ' BeginEdit and EndEdit group the assignments below, so row-level change events
                ' are raised once at EndEdit rather than after each column.
                Sidedraw.BeginEdit()
                ' Builds an expression of the form SDRecv("name"), with the name wrapped in double
                ' quotes through Chr(34), which ControlContext.resolve turns into the side-draw
                ' object whose values are read below.
                Dim resolvedString As String = "SDRecv(" & Chr(34) & SideDrawName & Chr(34) & ")" ' get the full name oprefised so that acces links to other forms is possible....
                If ConfigResolved = "Batch distillation column" Then
                    ' Stage and Phase are copied only for the batch distillation configuration;
                    ' otherwise those columns keep their previous values or their defaults.
                    Sidedraw("Stage") = ControlContext.resolve(resolvedString).Stage.value
                    Sidedraw("Phase") = ControlContext.resolve(resolvedString).Phase.value
                End If
                Sidedraw("Basis") = ControlContext.resolve(resolvedString).FlowBasis.value
                ' ProdStream is copied only when external streams are used, the same condition
                ' under which SetStyleOptions fills that column's choices.
                If ControlContext.UseExternalStreams.value Then
                    Sidedraw("ProdStream") = ControlContext.resolve(resolvedString).ProdStream.value
                End If
                Sidedraw.EndEdit()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the Phase column's combo-box choices according to ControlContext.ValidPhases: one
    ''' liquid, liquid and vapor, or two liquids and vapor. Any other value reaches the empty Case
    ''' Else and leaves the existing items in place.
    ''' </summary>
    Private Sub SetValidPhases()
        Dim validPhasesValue As String = ControlContext.ValidPhases.value
        Dim PhaseStyle As DataGridComboBoxColumnWithDefault = CType(Style.GridColumnStyles("Phase"), DataGridComboBoxColumnWithDefault)
        Select Case validPhasesValue
            Case "Liquid-Only", "Solid-Liquid"
                PhaseStyle.ColumnComboBox.Items.Clear()
                PhaseStyle.ColumnComboBox.Items.Add("Liquid") ' add liquid etc to phaseRecieveraspects....

            ' This list includes Vapor-Liquid-Solid, and Liquid-Only and Solid-Liquid have their
            ' own single-entry case; SetStyleOptions handles neither of these.
            Case "Vapor-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWaterCondenser", "Vapor-Liquid-Solid"
                PhaseStyle.ColumnComboBox.Items.Clear()
                PhaseStyle.ColumnComboBox.Items.Add("Liquid")
                PhaseStyle.ColumnComboBox.Items.Add("Vapor")
            Case "Vapor-Liquid-Liquid", "Vapor-Liquid-FreeWater"
                PhaseStyle.ColumnComboBox.Items.Clear()
                PhaseStyle.ColumnComboBox.Items.Add("Liquid 1")
                PhaseStyle.ColumnComboBox.Items.Add("Liquid 2")
                PhaseStyle.ColumnComboBox.Items.Add("Vapor")

            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Clears the ProdStream combo box and refills it with each stream name in
    ''' ControlContext.Out_SD.connectionset, in that collection's order.
    ''' </summary>
    Private Sub SetValidProdStreams(ByVal route As String)
        Dim ProdStreamStyle As DataGridComboBoxColumnWithDefault = CType(Style.GridColumnStyles("ProdStream"), DataGridComboBoxColumnWithDefault)
        ProdStreamStyle.ColumnComboBox.Items.Clear()

        For Each Streamname As String In ControlContext.Out_SD.connectionset.value
            ProdStreamStyle.ColumnComboBox.Items.Add(Streamname)
        Next
    End Sub
    ''' <summary>
    ''' Sets up the grid column editors from the context: stage limits and phase choices for batch
    ''' distillation, mass or mole basis, and product stream choices when external streams are used.
    ''' Nothing is changed when ControlContext is Nothing.
    ''' </summary>
    Private Sub SetStyleOptions()

        Dim config As String
        Dim NStage As Integer
        Dim PhaseStyle As DataGridComboBoxColumnWithDefault
        Dim ValidPhasesValue As String
        Dim MolComponentStyle As DataGridNumberUpDownColumn
        Dim FlowBasisStyle As DataGridComboBoxColumnWithDefault
        Dim ProdStreamStyle As DataGridComboBoxColumnWithDefault
        Dim tb As System.Data.DataColumn

        If Not (ControlContext Is Nothing) Then
            config = ControlContext.Configuration.value
            NStage = ControlContext.Nstage.value
            If config = "Batch distillation column" Then
                MolComponentStyle = CType(Style.GridColumnStyles("Stage"), DataGridNumberUpDownColumn)
                MolComponentStyle.isInitialising = True
                MolComponentStyle.ColumnNumberUpDown.DecimalPlaces = 0
                ' The stage spinner allows whole stages from 2 to NStage; for example, NStage 10
                ' allows 2 through 10, and DecimalPlaces 0 keeps the values integral.
                MolComponentStyle.ColumnNumberUpDown.Minimum = 2
                MolComponentStyle.ColumnNumberUpDown.Maximum = NStage
                MolComponentStyle.isInitialising = False

                ValidPhasesValue = ControlContext.ValidPhases.value
                PhaseStyle = CType(Style.GridColumnStyles("Phase"), DataGridComboBoxColumnWithDefault)
                ' tb is the table column, not the grid style, so its DefaultValue is what NewRow
                ' in PopulateSideDraws gives new rows: the first phase listed.
                tb = SideDraws.Columns("Phase")
                Select Case ValidPhasesValue
                    Case "Vapor-Liquid", "Vapor-Liquid-LiquidCondenser", "Vapor-Liquid-FreeWaterCondenser"
                        PhaseStyle.ColumnComboBox.Items.Clear()
                        PhaseStyle.ColumnComboBox.Items.Add("Liquid") ' add liquid etc to phaseRecieveraspects....
                        PhaseStyle.ColumnComboBox.Items.Add("Vapor")
                        tb.DefaultValue = "Liquid"
                    Case "Vapor-Liquid-Liquid", "Vapor-Liquid-FreeWater"
                        PhaseStyle.ColumnComboBox.Items.Clear()
                        PhaseStyle.ColumnComboBox.Items.Add("Liquid 1")
                        PhaseStyle.ColumnComboBox.Items.Add("Liquid 2")
                        PhaseStyle.ColumnComboBox.Items.Add("Vapor")
                        tb.DefaultValue = "Liquid 1"
                    ' For any other valid-phases value, the phase list and default are left as
                    ' they were.
                    Case Else
                End Select
            End If

            FlowBasisStyle = CType(Style.GridColumnStyles("Basis"), DataGridComboBoxColumnWithDefault)
            ' The list is cleared before it is filled, so repeated calls do not duplicate the Mass
            ' and Mole entries.
            FlowBasisStyle.ColumnComboBox.Items.Clear()
            FlowBasisStyle.ColumnComboBox.Items.Add("Mass")
            FlowBasisStyle.ColumnComboBox.Items.Add("Mole")

            ' Product stream choices and the ProdStream default are set only when external streams
            ' are used.
            If ControlContext.UseExternalStreams.value Then
                tb = SideDraws.Columns("ProdStream")
                'Populate prod stream options:
                ProdStreamStyle = CType(Style.GridColumnStyles("ProdStream"), DataGridComboBoxColumnWithDefault)
                ProdStreamStyle.ColumnComboBox.Items.Clear()
                Dim StreamName As String
                Dim Index As Integer = 1
                For Each StreamName In ControlContext.Out_SD.Connectionset.value
                    ProdStreamStyle.ColumnComboBox.Items.Add(StreamName)
                    ' A default is set only when Out_SD.Connection has exactly one entry, so a
                    ' single connected stream is preselected for new rows; with more than one, no
                    ' default is assigned here.
                    If ControlContext.Out_SD.Connection.count = 1 Then tb.DefaultValue = StreamName
                    Index += 1
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Attaches the same ValueChanged, KeyPress and Enter handlers to each of the eleven receiver
    ''' spinners, so one set of handlers serves all of them. AddHandler does not check for
    ''' duplicates, so a second call would attach every handler twice.
    ''' </summary>
    Private Sub InitialiseEventHandlers()
        AddHandler nudLiquidReceiver.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudLiquidReceiver.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudLiquidReceiver.Enter, AddressOf Me.nud_Enter

        AddHandler nudLiquid1Receiver.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudLiquid1Receiver.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudLiquid1Receiver.Enter, AddressOf Me.nud_Enter

        AddHandler nudLiquid2Receiver.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudLiquid2Receiver.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudLiquid2Receiver.Enter, AddressOf Me.nud_Enter

        AddHandler nudVaporReceiver.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudVaporReceiver.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudVaporReceiver.Enter, AddressOf Me.nud_Enter

        ' This group repeats the four receiver spinners for the second set of receivers, and the
        ' last three cover the reflux dump receivers.
        AddHandler nudLiquidReceiver2.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudLiquidReceiver2.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudLiquidReceiver2.Enter, AddressOf Me.nud_Enter

        AddHandler nudLiquid1receiver2.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudLiquid1receiver2.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudLiquid1receiver2.Enter, AddressOf Me.nud_Enter

        AddHandler nudLiquid2Receiver2.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudLiquid2Receiver2.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudLiquid2Receiver2.Enter, AddressOf Me.nud_Enter

        AddHandler nudVaporReceiver2.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudVaporReceiver2.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudVaporReceiver2.Enter, AddressOf Me.nud_Enter

        AddHandler nudRefluxDumpReceiver.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudRefluxDumpReceiver.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudRefluxDumpReceiver.Enter, AddressOf Me.nud_Enter

        AddHandler nudL1RefluxDumpReceiver.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudL1RefluxDumpReceiver.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudL1RefluxDumpReceiver.Enter, AddressOf Me.nud_Enter

        AddHandler nudL2RefluxDumpReceiver.ValueChanged, AddressOf Me.nud_ValueChanged
        AddHandler nudL2RefluxDumpReceiver.KeyPress, AddressOf Me.nud_KeyPress
        AddHandler nudL2RefluxDumpReceiver.Enter, AddressOf Me.nud_Enter

    End Sub

    ''' <summary>
    ''' Registers one info bubble per receiver label, keyed by the label's control name and shown at
    ''' the top right. Each text names the Setup form setting under which that receiver is allowed.
    ''' </summary>
    Public Overrides Sub InitialiseInfo()
        'Using the info dictionary, set up the info bubbles and cursor changes 

        Info.Add("lblLiquidReceiver", New InfoItem("Liquid receiver only allowed when" & vbNewLine & "Valid phases = Vapor-Liquid on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))
        Info.Add("lblLiquid1Receiver", New InfoItem("Liquid 1 receiver only allowed when" & vbNewLine & "Valid phases = Vapor-Liquid-Liquid, Vapor-Liquid-LiquidCondenser, Vapor-Liquid-FreeWater or Vapor-Liquid-FreeWaterCondenser on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))
        Info.Add("lblLiquid2Receiver", New InfoItem("Liquid 2 receiver only allowed when" & vbNewLine & "Valid phases = Vapor-Liquid-Liquid, Vapor-Liquid-LiquidCondenser, Vapor-Liquid-FreeWater or Vapor-Liquid-FreeWaterCondenser on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))
        Info.Add("lblVaporReceiver", New InfoItem("Vapor receiver only allowed when" & vbNewLine & "Condenser type = Partial on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))

        ' The dump receiver entries use the same valid-phases conditions as the liquid, liquid 1
        ' and liquid 2 receivers above.
        Info.Add("lblDumpReceiver", New InfoItem("Dump liquid receiver only allowed when" & vbNewLine & "Valid phases = Vapor-Liquid on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))
        Info.Add("lbldumpl1receiver", New InfoItem("Dump liquid 1 receiver only allowed when" & vbNewLine & "Valid phases = Vapor-Liquid-Liquid, Vapor-Liquid-LiquidCondenser, Vapor-Liquid-FreeWater or Vapor-Liquid-FreeWaterCondenser on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))
        Info.Add("lbldumpl2receiver", New InfoItem("Dump liquid 2 receiver only allowed when" & vbNewLine & "Valid phases = Vapor-Liquid-Liquid, Vapor-Liquid-LiquidCondenser, Vapor-Liquid-FreeWater or Vapor-Liquid-FreeWaterCondenser on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))

    End Sub

#End Region
    ''' <summary>
    ''' Sends EnabledChanged for each of the seven receiver labels to EnableLabelInfo; these are the
    ''' same labels that InitialiseInfo gives info entries.
    ''' </summary>
    Private Sub InitialiseHandlers()
        AddHandler lblLiquidReceiver.EnabledChanged, AddressOf Me.EnableLabelInfo
        AddHandler lblLiquid1Receiver.EnabledChanged, AddressOf Me.EnableLabelInfo
        AddHandler lblLiquid2Receiver.EnabledChanged, AddressOf Me.EnableLabelInfo
        AddHandler lblVaporReceiver.EnabledChanged, AddressOf Me.EnableLabelInfo
        AddHandler lblDumpReceiver.EnabledChanged, AddressOf Me.EnableLabelInfo
        AddHandler lbldumpl1receiver.EnabledChanged, AddressOf Me.EnableLabelInfo
        AddHandler lbldumpl2receiver.EnabledChanged, AddressOf Me.EnableLabelInfo
    End Sub ' InitialiseHandlers form

End Class
