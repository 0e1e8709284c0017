' Sets up the receivers page of the form from the current ControlContext. InitialiseFields runs
' only when the control is enabled, and it keeps isInitialising True for the whole setup. It
' shapes the tab pages by configuration, binds the receiver inputs, and enables the reflux-dump
' controls from the RefluxDrum setting. When external streams are used, it builds the DistProducts
' grid table once (InitialiseDistProducts) and refills it on every call (PopulateDistProducts). It
' always rebuilds the side-draw DataTable, its columns and the grid style before it binds
' grdSideDraws to SideDraws.
Partial Friend Class ctlReceivers

    Inherits ctlABSForm


    Public Overrides Sub InitialiseFields()
        ' Configuration is read once here and checked against two exact strings. "Pot" removes the
        ' distillate page and skips the receiver setup, and "Batch distillation column" decides
        ' whether the side-draw grid accepts new rows.
        Dim Configuration As String = ControlContext.Configuration.value

        ' A disabled control is left untouched, and no flags change.
        If IsEnabled Then
            ' Held True until the end of this block, so code that checks isInitialising can tell
            ' these changes apart from user edits.
            isInitialising = True
            MyBase.InitialiseFields()

            HelpProviderRecievers.HelpNamespace = ABDHelpProvider.HelpNamespace

            ' For Pot only the distillate page is removed, so the side-draw page stays and the
            ' side-draw setup below still runs.
            If Configuration = "Pot" Then
                If tabReceivers.TabPages.Contains(tpgDistillate) Then
                    tabReceivers.TabPages.Remove(tpgDistillate)
                End If
            Else
                If Not tabReceivers.TabPages.Contains(tpgDistillate) Then
                    ' Clearing before re-adding puts the pages back in a fixed order, distillate
                    ' first and side draws second.
                    tabReceivers.TabPages.Clear()
                    tabReceivers.TabPages.Add(tpgDistillate)
                    tabReceivers.TabPages.Add(tpgSideDraws)
                End If

                Utils.InitialiseText(nudNReceivers, "", Nothing)
                Utils.InitialiseText(nudLiquidReceiver, "", Nothing)
                Utils.InitialiseText(nudLiquid1Receiver, "", Nothing)
                Utils.InitialiseText(nudLiquid2Receiver, "", Nothing)
                Utils.InitialiseText(nudVaporReceiver, "", Nothing)
                Utils.InitialiseText(nudRefluxDumpReceiver, "", Nothing)
                Utils.InitialiseText(nudL1RefluxDumpReceiver, "", Nothing)
                Utils.InitialiseText(nudL2RefluxDumpReceiver, "", Nothing)

                Utils.InitialiseCheckBoxYesNo(chkRefluxDumpPresent, "")

                ' IsMatch is a substring test, so any RefluxDrum value that contains "Yes" enables
                ' the checkbox. This branch enables only the checkbox, and the else branch
                ' disables the checkbox, all three dump receiver inputs and their labels.
                If System.Text.RegularExpressions.Regex.IsMatch(ControlContext.RefluxDrum.value, "Yes") Then
                    chkRefluxDumpPresent.Enabled = True
                Else
                    chkRefluxDumpPresent.Enabled = False
                    lblDumpReceiver.Enabled = False
                    nudRefluxDumpReceiver.Enabled = False
                    lbldumpl1receiver.Enabled = False
                    nudL1RefluxDumpReceiver.Enabled = False
                    lbldumpl2receiver.Enabled = False
                    nudL2RefluxDumpReceiver.Enabled = False
                End If


                ' Also a substring test, so the second-condenser receiver inputs are bound only
                ' when the condenser type contains "2nd condenser".
                If System.Text.RegularExpressions.Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser") Then
                    InitialiseCondenser2()
                End If

                EnableReceivers()

                ' The maxima are derived from nudNReceivers.Value as it stands after the bindings
                ' above.
                SetReceiverMaxima(nudNReceivers.Value)


                If ControlContext.UseExternalStreams.value Then
                    ' This flag is cleared at the end of InitialiseFields, and that happens on
                    ' every enabled path, including Pot.
                    grdDistProducts.IsInitialising = True
                    Dim ConnectionSet = ControlContext.Out_D.ConnectionSet.value


                    grpDistProducts.Visible = True

                    ' With no connections on Out_D, each distillate receiver stream is reset. For
                    ' example, NDistRecv = 3 resets DistRecvStream(1) to (3), and a count of 0
                    ' runs no iterations.
                    If ConnectionSet.count = 0 Then
                        Dim ndistrecv As Integer = ControlContext.NDistRecv.value
                        For ireceiver As Integer = 1 To ndistrecv
                            ControlContext.DistRecvStream(ireceiver).Reset("value")
                        Next
                    End If

                    ControlContext.DistRecvs.Reset("value")

                    ' The grid table and its ValidChanged handler are created only the first time,
                    ' when the DataSet has no DistProducts table. Later calls only repopulate it.
                    If Not DataSet.Tables.Contains("DistProducts") Then
                        InitialiseDistProducts()
                    End If

                    PopulateDistProducts()
                Else
                    grpDistProducts.Visible = False
                End If
            End If

            ' The side-draw table is dropped and rebuilt on every call, so its columns follow the
            ' current configuration.
            InitialiseSideDraws()
            PopulateSideDraws()
            ' Setting the source to Nothing first makes the grid rebind even when SideDraws is the
            ' same object as before.
            grdSideDraws.DataSource = Nothing
            grdSideDraws.DataSource = SideDraws

            If Configuration = "Batch distillation column" Then
                CType(grdSideDraws.DataSource, DataTable).DefaultView.AllowNew = True
            Else
                CType(grdSideDraws.DataSource, DataTable).DefaultView.AllowNew = False
            End If

            ' Removing before adding leaves exactly one subscription, however often
            ' InitialiseFields runs.
            RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler

            ' Validation runs while isInitialising is still True.
            Validate()
            isInitialising = False
            grdDistProducts.IsInitialising = False
        End If
    End Sub

    Private Sub InitialiseDistProducts()
        Dim Columns As New Collection


        ' Missing grid references are filled in here, and DataSet and ControlContext are assigned
        ' again below either way.
        If grdDistProducts.BSTop Is Nothing Then grdDistProducts.BSTop = BSTop
        If grdDistProducts.ControlContext Is Nothing Then grdDistProducts.ControlContext = ControlContext
        If grdDistProducts.DataSet Is Nothing Then grdDistProducts.DataSet = DataSet


        grdDistProducts.TableName = "DistProducts"
        grdDistProducts.FormName = TreeNode.Text
        grdDistProducts.AllowAddnewRow = False
        grdDistProducts.AllowDeleteRow = False
        grdDistProducts.HasUnitsRow = False
        grdDistProducts.IndexIsComponentList = True

        ' The Index column holds the receiver identifier as fixed text, and DistRecvStream holds
        ' the stream chosen from a combo.
        Dim c As New ARMDataStyle("Index", "String", 0, "Receiver", "FixedText", "", False, False, "")
        Columns.Add(c, "Index")
        c = New ARMDataStyle("DistRecvStream", "String", "", "Stream", "Combo", "", False, False, "")
        Columns.Add(c, "DistRecvStream")


        ' PopulateDistProducts resolves this set name to get the list of row keys.
        grdDistProducts.ACMIntSetName = "DistRecvs"
        grdDistProducts.ACMAttribute = ""

        grdDistProducts.DataSet = DataSet
        grdDistProducts.ControlContext = ControlContext
        grdDistProducts.ACMEvents = Me.ACMEvents
        grdDistProducts.CreateTableColumns(Columns)
        ' Keying on Index lets PopulateDistProducts use Rows.Contains and Rows.Find with the
        ' receiver identifier.
        grdDistProducts.SetPrimaryKey("Index")


        AddHandler grdDistProducts.ValidChanged, AddressOf ValidChangeHandler

    End Sub

    ''' <summary>
    ''' Fills the DistProducts grid from the DistRecvs list. Each entry becomes the key of a row
    ''' that is found or created, and each visible, non-fixed column is then filled from a route
    ''' built from that key.
    ''' </summary>
    Private Sub PopulateDistProducts()
        Dim SBList
        Dim rowIndex As Integer
        Dim theIndex As String
        Dim row As DataRow
        Dim rPath As String
        Dim route As String
        Dim val As String

        grdDistProducts.IsInitialising = True
        bInPopulateDistProducts = True

        Dim Column As Infragistics.Win.UltraWinGrid.UltraGridColumn = grdDistProducts.Grid.DisplayLayout.Bands(0).Columns("DistRecvStream")

        ' The route template becomes "DistRecvStream({0})", so index "2" resolves
        ' "DistRecvStream(2)".
        CType(Column.Tag, ARMGridColInfo).Route = Column.Key & "({0})"

        SBList = ControlContext.resolve(grdDistProducts.ACMIntSetName).value

        If SBList IsNot Nothing Then
            Dim count As Integer = grdDistProducts.Table.Rows.Count

            ' Rows are removed only when the table holds more rows than the list has entries.
            If count > SBList.count Then
                For index As Integer = 1 To count
                    row = grdDistProducts.Table.Rows.Find(index)
                    grdDistProducts.Table.Rows.Remove(row)
                Next
            End If

            ' The list is read from item 1 to count, and each entry is converted to a string to
            ' match the Index key.
            For rowIndex = 1 To SBList.count
                theIndex = CStr(SBList.item(rowIndex))

                If grdDistProducts.Table.Rows.Contains(theIndex) Then
                    row = grdDistProducts.Table.Rows.Find(theIndex)
                Else
                    row = grdDistProducts.Table.NewRow()
                    row("Index") = theIndex
                    grdDistProducts.Table.Rows.Add(row)
                End If

                ' BeginEdit and EndEdit group the column writes for a row into one edit.
                row.BeginEdit()


                For Each column In grdDistProducts.Grid.DisplayLayout.Bands(0).Columns
                    rPath = column.Key


                    ' Fixed-header and hidden columns keep whatever value they already have.
                    If Not Column.Header.Fixed AndAlso Column.IsVisibleInLayout Then
                        If rPath = "Index" Then
                            val = theIndex
                            ' The Index cell gets the key itself and is made non-editable, and
                            ' every other column is resolved through its route.
                            column.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        Else
                            CType(Column.Tag, ARMGridColInfo).IndexIsInteger = True
                            route = String.Format(CType(Column.Tag, ARMGridColInfo).Route, theIndex)
                            val = ControlContext.resolve(route).value
                        End If


                        row(rPath) = val

                        ' The combo choices are set once, from the route of the first row.
                        If rowIndex = 1 And rPath = "DistRecvStream" Then
                            grdDistProducts.SetColumnComboList(Column, route)
                        End If

                    End If

                Next
                row.EndEdit()
            Next
        End If

        ' The grid's own finishing step runs before the initialising flags are cleared.
        grdDistProducts.FinishInitialisation()
        grdDistProducts.IsInitialising = False

        bInPopulateDistProducts = False
    End Sub

    Private Sub InitialiseCondenser2()
        ' These are the receiver inputs for the second condenser, bound only when that condenser
        ' type is present.
        Utils.InitialiseText(nudLiquidReceiver2, "", Nothing)
        Utils.InitialiseText(nudLiquid1receiver2, "", Nothing)
        Utils.InitialiseText(nudLiquid2Receiver2, "", Nothing)
        Utils.InitialiseText(nudVaporReceiver2, "", Nothing)
    End Sub

    Private Sub InitialiseSideDraws()
        Dim Configuration As String = ControlContext.configuration.value

        ' Pot uses the PotSideDraws table and every other configuration uses SideDraws, so only
        ' one of the two is rebuilt per call.
        If (Configuration <> "Pot") Then
            ' The old table is removed only if this control created one and the DataSet still
            ' holds it, so adding the new one does not clash on the name.
            If ((mSideDraws IsNot Nothing) And DataSet.Tables.Contains("SideDraws")) Then DataSet.Tables.Remove("SideDraws")
            mSideDraws = New DataTable("SideDraws")
            DataSet.Tables.Add(mSideDraws)
            InitialiseTable(mSideDraws)
        End If


        If (Configuration = "Pot") Then
            If ((mPotSideDraws IsNot Nothing) And DataSet.Tables.Contains("PotSideDraws")) Then

                DataSet.Tables.Remove("PotSideDraws")
            End If
            mPotSideDraws = New DataTable("PotSideDraws")
            DataSet.Tables.Add(mPotSideDraws)
            InitialiseTable(mPotSideDraws)
        End If

        InitialiseStyle()

        SetStyleOptions()
    End Sub

    ''' <summary>
    ''' Columns are added in display order. Name always comes first and is unique, non-null and the
    ''' primary key. Stage and Phase are added only for batch columns, Basis is always added with a
    ''' default of "Mole", and ProdStream is added only with external streams.
    ''' </summary>
    Private Sub InitialiseTable(ByVal Table As DataTable)
        Dim Stage As New DataColumn("Stage", GetType(Int64))
        Dim Phase As New DataColumn("Phase", GetType(String))
        Dim Basis As New DataColumn("Basis", GetType(String))
        Dim ProdStream As New DataColumn("ProdStream", GetType(String))
        Dim Name As New DataColumn("Name", GetType(String))
        Dim PrimaryKey(1) As DataColumn

        'Deafult Stuff
        Stage.DefaultValue = 2

        Phase.DefaultValue = ""
        Basis.DefaultValue = "Mole"
        ProdStream.DefaultValue = ""

        'Columns
        Name.Unique = True
        Name.AllowDBNull = False
        Table.Columns.Add(Name)

        If ControlContext.Configuration.value = "Batch distillation column" Then
            Table.Columns.Add(Stage)
            Table.Columns.Add(Phase)
        End If

        Table.Columns.Add(Basis)
        If ControlContext.UseExternalStreams.value Then
            Table.Columns.Add(ProdStream)
        End If

        'Primary Key
        PrimaryKey(0) = Name
        Table.PrimaryKey = PrimaryKey
    End Sub

    ''' <summary>
    ''' Builds the grid style that matches the table columns. The constructor numbers follow column
    ''' position: for batch, Stage 1, Phase 2, Basis 3 and ProdStream 4, and otherwise Basis 2 and
    ''' ProdStream 3.
    ''' </summary>
    Private Sub InitialiseStyle()

        Dim StageCol As DataGridNumberUpDownColumn, PhaseCol As DataGridComboBoxColumnWithDefault, BasisCol As DataGridComboBoxColumnWithDefault, ProdStreamCol As DataGridComboBoxColumnWithDefault

        Dim Configuration As String = ControlContext.configuration.value

        If (Configuration = "Batch distillation column") Then
            StageCol = New DataGridNumberUpDownColumn(1)
            PhaseCol = New DataGridComboBoxColumnWithDefault(2)
            BasisCol = New DataGridComboBoxColumnWithDefault(3)
            ProdStreamCol = New DataGridComboBoxColumnWithDefault(4)
        Else
            BasisCol = New DataGridComboBoxColumnWithDefault(2)
            ProdStreamCol = New DataGridComboBoxColumnWithDefault(3)
        End If

        Dim NameCol As New DataGridTextBoxColumn

        'Tale style
        Style = New DataGridTableStyle

        ' The mapping name chooses the DataTable this style applies to, "SideDraws" for batch and
        ' "PotSideDraws" otherwise.
        If (Configuration = "Batch distillation column") Then
            Style.MappingName = "SideDraws"
        Else
            Style.MappingName = "PotSideDraws"
        End If

        'Stage Column
        If (Configuration = "Batch distillation column") Then

            StageCol.MappingName = "Stage"
            StageCol.HeaderText = "Stage"
            StageCol.Width = 50
            StageCol.Format = "G" ' this suppresses printing hidden decimal
            StageCol.ColumnNumberUpDown.DecimalPlaces = 0

            PhaseCol.MappingName = "Phase"
            PhaseCol.HeaderText = "Phase"
            PhaseCol.Width = 82
        End If

        'Basis
        BasisCol.MappingName = "Basis"
        BasisCol.HeaderText = "Basis"
        BasisCol.Width = 82

        'Name Col
        NameCol.MappingName = "Name"
        NameCol.HeaderText = "Name"
        NameCol.Width = 100
        ' Side-draw names can be edited only in a batch distillation column, where new rows are
        ' also allowed.
        If (Configuration = "Batch distillation column") Then
            NameCol.ReadOnly = False
        Else
            NameCol.ReadOnly = True
        End If
        ' The order of GridColumnStyles.Add sets the display order, so Name comes first, then
        ' Stage and Phase, then Basis and Product stream.
        Style.GridColumnStyles.Add(NameCol)


        If (Configuration = "Batch distillation column") Then
            Style.GridColumnStyles.Add(StageCol)
            Style.GridColumnStyles.Add(PhaseCol)
        End If

        Style.GridColumnStyles.Add(BasisCol)

        If (Configuration = "Batch distillation column") Then

            ' Every column added here, apart from Name, reports default-value checks to
            ' SetIsDefaultValues.
            AddHandler StageCol.CheckCellIsDefault, AddressOf SetIsDefaultValues
            AddHandler PhaseCol.CheckCellIsDefault, AddressOf SetIsDefaultValues

        End If
        AddHandler BasisCol.CheckCellIsDefault, AddressOf SetIsDefaultValues

        'Prod Stream Col
        If ControlContext.UseExternalStreams.value Then
            ProdStreamCol.MappingName = "ProdStream"
            ProdStreamCol.HeaderText = "Product stream"
            ProdStreamCol.Width = 80
            Style.GridColumnStyles.Add(ProdStreamCol)
            AddHandler ProdStreamCol.CheckCellIsDefault, AddressOf SetIsDefaultValues
        End If

        If (Configuration = "Batch distillation column") Then
            ' Rows are made 3 pixels taller than the Phase combo so the combo fits inside a cell.
            Style.PreferredRowHeight = PhaseCol.ColumnComboBox.Height + 3
        End If

        ' Clearing first stops styles from piling up over repeated initialisation.
        grdSideDraws.TableStyles.Clear()
        grdSideDraws.TableStyles.Add(Style)
        ' Under Mono, an extra style mapped to "Dummy" is added after the real one.
        If Utilities.IsMono Then grdSideDraws.TableStyles.Add(New DataGridTableStyle With {.MappingName = "Dummy"})
    End Sub
End Class
