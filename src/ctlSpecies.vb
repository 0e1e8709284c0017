' Hosts a species page where the user chooses between a Simple property option, with components
' and their properties edited in grids, and a Rigorous option, where components come from the
' simulation's embedded properties package and are only listed. InitialiseFields picks a panel
' from the radio buttons. The radio handlers switch panels after confirmation prompts and push the
' choice into the model with Utils.StringUpdate. In Rigorous mode InitialiseGrdRigComps keeps the
' Default, Rigorous and Simple component lists aligned. In Simple mode two grids are rebuilt from
' model values, and component edits cascade into the precipitation grid. Most handlers do nothing
' while isInitialising is set.
Imports Infragistics.Win.UltraWinGrid

Friend Class ctlSpecies
    Inherits ctlABSForm

    ''' <summary>
    ''' Backing table for grdRigComps, with one read-only row per component name. UpdateGridRigComps
    ''' replaces it on each refresh, and tpgMain_Validated reads its row count to require at least
    ''' two components.
    ''' </summary>
    Private TableRigComps As New DataTable

    ''' <summary>
    ''' Cleared whenever the property option, the component rows or the rigorous components change
    ''' through this page.
    ''' </summary>
    Private AreFormsInSyncWithProps As Boolean = True

    'Flag to indicate that components have been excluded from component list
    Private ComponentsExcluded As Object = False
    ''' <summary>
    ''' Model path prefix used for the radio group and the solid basis combo. The constructor sets
    ''' it to "Prop" before any initialisation runs.
    ''' </summary>
    Private Route As String

    Private ActDocName As String
    Private ActDocPath As String

    ''' <summary>
    ''' Cleared before the embedded properties are edited or imported, and set again by
    ''' HandlePropertiesChange once the rigorous panel has been rebuilt.
    ''' </summary>
    Private RigCompsPopulated As Boolean = False

    Public Event ValidChanged(ByVal [sender] As ctlABSForm)
    ''' <summary>
    ''' Raised by tpgMain_Validated with the tab page and its newly computed validity.
    ''' InitialiseFields subscribes PageValidChangedHandler to it.
    ''' </summary>
    Public Event PageValidChanged(ByVal [sender] As TabPage, ByVal state As Boolean)

    ''' <summary>
    ''' F1 on the tab control or on the main page opens context help through the shared help
    ''' provider, whose namespace InitialiseFields copies from ABDHelpProvider.
    ''' </summary>
    Private Sub HH_tabSpecies(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabSpecies.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tabSpecies, HelpProviderSpecies)
    End Sub

    Private Sub HH_tpgMain(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMain.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tpgMain, HelpProviderSpecies)
    End Sub

    ''' <summary>
    ''' Runs after the embedded properties change. It re-reads the component lists and operating set
    ''' into the rigorous panel and revalidates, then marks the rigorous components as populated.
    ''' The string argument is not read.
    ''' </summary>
    Public Sub HandlePropertiesChange(ByVal sUserString As String)

        InitialiseRigProps()

        Validate()

        RigCompsPopulated = True
        AreFormsInSyncWithProps = False
    End Sub

    ''' <summary>
    ''' isInitialising stays True while the designer builds the controls, so CheckedChanged and
    ''' other handlers fired during InitializeComponent return without touching the model.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        isInitialising = True
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Route = "Prop"

        isInitialising = False
    End Sub

#Region " ABS support procedures"

    ''' <summary>
    ''' Loads the page from the model. With no ControlContext, or when the page is disabled, nothing
    ''' happens. isInitialising suppresses the change handlers while the radio buttons and grids are
    ''' filled, and it is still True when Validate runs. That forces PageValidChanged to be raised
    ''' on this first validation whatever the previous page state was.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        If ControlContext Is Nothing Then Exit Sub
        If IsEnabled Then
            ' Tag fields to ACM variables here        
            isInitialising = True
            'Initialise Fields
            Try
                MyBase.InitialiseFields()

                ' The help provider must share the application help namespace before either
                ' HelpRequested handler can open a topic.
                HelpProviderSpecies.HelpNamespace = ABDHelpProvider.HelpNamespace

                ' Initialise radio button options
                Utils.InitialiseRadio(grpPropOption, Route, ttToolTip)

                ' The radio state just read from the model decides which panel is built. Only the
                ' visible option's data is loaded here.
                If rbSimple.Checked Then
                    InitialiseSimpleProps()
                Else
                    InitialiseRigProps()
                End If

                ' Register event handler to be fired when Valid property changes 
                RemoveHandler PageValidChanged, AddressOf PageValidChangedHandler
                ' Removing the handler first keeps exactly one subscription when InitialiseFields
                ' runs again on a later load, so PageValidChangedHandler is not called twice per
                ' validation.
                AddHandler PageValidChanged, AddressOf PageValidChangedHandler
            Catch ex As Exception
                ' An exception anywhere in loading is reported in a message box with message,
                ' source and stack trace. Validation still runs afterwards, so error markers
                ' reflect whatever was loaded.
                Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
            End Try
            'Validation
            Validate()
            isInitialising = False
        End If
    End Sub

#Region " Rigorous Physical Props : Asp.Properties "

    ''' <summary>
    ''' Opens the embedded properties file for editing. It first records whether the Default
    ''' component list holds fewer names than the full component set, and asks for confirmation when
    ''' components already exist, because component-specific input is lost on delete or rename.
    ''' </summary>
    Private Sub btnEditProps_Click(sender As Object, e As EventArgs) Handles btnEditProps.Click
        Dim AspenPropsObject As Object
        Dim ComponentCount As Integer = 0
        'Don't use unhandled exception handler as it helps to catch any fatal error .Logging of the same is anyway done in AspenProperties initialize.vbs
        Try
            AspenPropsObject = ControlContext.Application.Simulation.Flowsheet.Properties

            ' Clearing these before the edit means the next InitialiseGrdRigComps sees the fresh
            ' exclusion state computed just below.
            RigCompsPopulated = False
            ComponentsExcluded = False
            If AspenPropsObject.Components() IsNot Nothing Then
                ComponentCount = AspenPropsObject.Components.count
                'Check if components have been excluded from component list
                If ComponentCount > 0 Then
                    ' Example: five components defined but only three in the Default list sets
                    ' ComponentsExcluded, so InitialiseGrdRigComps later keeps the user's shorter
                    ' Default list instead of refilling it with all five.
                    If CInt(AspenPropsObject.ComponentList("Default").components.count) < ComponentCount Then ComponentsExcluded = True
                End If
                If ComponentCount > 0 Then
                    If MsgBox("Input specific to a component will be lost if it is deleted or renamed in Aspen Properties." & vbCrLf & _
                    "Do you wish to continue?", MsgBoxStyle.YesNo, "Aspen Batch Modeler") = MsgBoxResult.No Then Exit Sub
                End If
            End If

            ' Any failure in reaching the Properties object, counting components or launching the
            ' editor ends in the same generic message.
            AspenPropsObject.EditEmbeddedPropertiesFile()

        Catch ex As Exception
            Dim errMsg As String = "Failed to edit embedded Aspen Properties file."
            Utils.ABMMsgBox(errMsg)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a backup file and imports it into the simulation's properties. A
    ''' confirmation is asked only when components already exist, since components absent from the
    ''' imported file lose their specific input.
    ''' </summary>
    Private Sub btnImportProps_Click(sender As Object, e As EventArgs) Handles btnImportProps.Click
        Dim sBkpFileName As String
        Dim oOpenAprbkp As New System.Windows.Forms.OpenFileDialog
        Dim ACMProperties As Object

        With oOpenAprbkp
            .DefaultExt = "aprbkp"
            .Filter = "Aspen Properties Backup files (*.aprbkp)|*.aprbkp"
            .FilterIndex = 1
            .Title = "Open"
        End With
        If oOpenAprbkp.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                sBkpFileName = oOpenAprbkp.FileName
                ACMProperties = ControlContext.Application.Simulation.Flowsheet.Properties
                ' A cancelled dialog never reaches here, so the empty check only guards a dialog
                ' that returned OK with no file name.
                If sBkpFileName <> "" Then
                    If ACMProperties.Components() IsNot Nothing Then
                        If CInt(ACMProperties.Components.count) > 0 Then
                            If MsgBox("Input specific to a component will be lost if " & _
                            "that component is not defined in the imported Aspen Properties file." & vbCrLf & _
                            "Do you wish to continue?", MsgBoxStyle.YesNo, "Aspen Batch Modeler") = MsgBoxResult.No Then Exit Sub
                        End If
                    End If

                    RigCompsPopulated = False
                    ACMProperties.ImportPropertiesFile(sBkpFileName)
                End If
            Catch ex As Exception
                Dim errMsg As String = "Failed to import Aspen Properties file " & sBkpFileName & "." & vbCrLf & _
                "Please load the file in Aspen Properties and confirm that all required inputs have been specified."
                Utils.ABMMsgBox(errMsg)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Brings the three component lists of the Properties object into line and refreshes the
    ''' rigorous grid. "Default" follows the full component set, "Rigorous" mirrors Default, and
    ''' "Simple" is seeded from Default only when empty or missing. With no components defined the
    ''' grid is detached instead.
    ''' </summary>
    Private Sub InitialiseGrdRigComps()

        Dim ACMProperties As Object
        Dim CompsInASP As Object = Nothing
        Dim Comps As Object
        Dim RigComps As Object
        Dim CompList As Object
        Dim CompListNames As Object
        Dim CompListFound As Boolean
        Dim CompName As String
        Dim bDiffFlag As Boolean
        Dim strRigComp As String
        Dim bRigSet As Boolean = False

        ACMProperties = Nothing

        ACMProperties = ControlContext.Application.Simulation.Flowsheet.Properties

        If ACMProperties IsNot Nothing Then
            CompsInASP = ACMProperties.Components()
            If CompsInASP IsNot Nothing Then
                If CompsInASP.count <> 0 Then

                    CompList = ACMProperties.ComponentList("Default")
                    ' Default is refilled from the full component set when it is empty. It is also
                    ' refilled on any user-driven refresh unless btnEditProps_Click recorded that
                    ' components were deliberately excluded. Loading leaves a non-empty Default
                    ' list untouched.
                    If CompList.components.count = 0 _
                        Or (Not isInitialising And Not ComponentsExcluded) Then
                        CompList.components = ACMProperties.Components
                    End If
                    Comps = CompList.components
                    ' The operating set text box is refreshed from the Default list before any
                    ' reconciliation, so validation can test that it is non-empty.
                    UpdateOpset(CompList)
                    'Compare Lists of components to see if they're different
                    If Not isInitialising Then
                        If CompsInASP.count <> Comps.count Then
                            bDiffFlag = True
                        End If
                        If bDiffFlag = False Then
                            'Look up each component name  in ASP from comps in Rig list - if Missing,
                            'set flag and exit immediately
                            For Each CompName In CompsInASP
                                CompListFound = False
                                For Each strRigComp In Comps
                                    If CompName = strRigComp Then
                                        CompListFound = True
                                    End If
                                Next
                                If CompListFound = False Then
                                    bDiffFlag = True
                                    Exit For
                                End If
                            Next
                        End If
                        If bDiffFlag = True Then
                            CompList.components = CompsInASP
                            Comps = CompList.components
                        End If
                    End If
                    'Also add "Rigorous" complit,as opset change trigerred from there
                    CompListNames = ACMProperties.ComponentListNames
                    ' The Rigorous list is created on first use, because property option switches
                    ' are driven from it.
                    For Each strRigComp In CompListNames
                        If strRigComp = "Rigorous" Then
                            bRigSet = True
                        End If
                    Next
                    If bRigSet = False Then
                        ACMProperties.AddComponentList("Rigorous")
                    End If
                    CompList = ACMProperties.ComponentList("Rigorous")
                    RigComps = CompList.components
                    'Also check if the Rigorous list holds the same components
                    bDiffFlag = False
                    ' Same test as above: a count mismatch, or any Default name missing from
                    ' Rigorous, copies Default into Rigorous wholesale.
                    If Comps.count <> RigComps.count Then
                        bDiffFlag = True
                    End If
                    If bDiffFlag = False Then
                        'Look up each component name from comps in Rig list - if Missing,
                        'set flag and exit immediately
                        For Each CompName In Comps
                            CompListFound = False
                            For Each strRigComp In RigComps
                                If CompName = strRigComp Then
                                    CompListFound = True
                                End If
                            Next
                            If CompListFound = False Then
                                bDiffFlag = True
                                Exit For
                            End If
                        Next
                    End If
                    If bDiffFlag = True Then
                        CompList.components = Comps
                    End If
                    '
                    'Handle Simple list
                    Try
                        CompList = ACMProperties.ComponentList("Simple")
                        'Count in try block will fire error if its missing
                        If CompList.components.count = 0 Then
                            CompList.components = Comps
                        End If
                    Catch
                        'It should  be there, but just in case!
                        ACMProperties.AddComponentList("Simple", True)
                        CompList = ACMProperties.ComponentList("Simple")
                        CompList.components = Comps
                    End Try
                    ' The grid always shows the reconciled Default list, never the raw component
                    ' set.
                    UpdateGridRigComps(Comps)
                Else
                    grdRigComps.DataSource = Nothing
                End If 'count<> 0
                ACMProperties = Nothing
            End If 'CompsInASP Nothing
        End If
    End Sub

    ''' <summary>
    ''' Puts the first value of the list's option named OPSET into the read-only text box. Passing
    ''' Nothing reads the option from ControlContext.ComponentList instead. Items are indexed from
    ''' 1, as the Item(1) call shows.
    ''' </summary>
    Private Sub UpdateOpset(ByVal ComponentList As Object)
        Dim Opset As Object

        If ComponentList IsNot Nothing Then
            Opset = ComponentList.Option("OPSET")
        Else
            Opset = ControlContext.ComponentList.Option("OPSET")
        End If

        txtRigOpSet.Text = Opset.item(1)
    End Sub

    ''' <summary>
    ''' Rebuilds TableRigComps from a collection of component names, or from ControlContext's
    ''' component list when Nothing is passed. The grid is detached first so it never binds to the
    ''' table while it is being replaced.
    ''' </summary>
    Private Sub UpdateGridRigComps(ByVal Comps As Object)
        Dim CompName As String
        Dim Row As DataRow
        Dim Column As DataColumn
        Dim CompList As Object
        If Comps IsNot Nothing Then
            CompList = Comps
        Else
            CompList = ControlContext.componentlist.components
        End If

        grdRigComps.DataSource = Nothing
        TableRigComps = Nothing
        TableRigComps = New DataTable

        '' initialise columns
        Column = New DataColumn("Component name", GetType(String))
        ' The single column is read-only because rigorous components are managed only through the
        ' embedded properties editor.
        Column.ReadOnly = True
        TableRigComps.Columns.Add(Column)

        For Each CompName In CompList
            '' fill the rows
            Row = TableRigComps.NewRow
            Row.Item("Component name") = CompName
            TableRigComps.Rows.Add(Row)
        Next
        '' activate rows
        TableRigComps.AcceptChanges()

        grdRigComps.DataSource = TableRigComps

        ' Grey, control-coloured cells show the list as display-only. This must follow the
        ' DataSource assignment, because the band and its columns exist only after binding.
        grdRigComps.DisplayLayout.Bands(0).Columns(0).CellAppearance.BackColor = SystemColors.Control
        grdRigComps.DisplayLayout.Bands(0).Columns(0).CellAppearance.ForeColor = SystemColors.ControlText
        CompList = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Defines the Simple component grid. There is one column per property, and each ARMDataStyle
    ''' carries a format route in which {0} is replaced by the component name when values are read
    ''' from the model. Component is the primary key, which lets the populate routine find existing
    ''' rows by name.
    ''' </summary>
    Private Sub InitialiseSimplePropsTable(ByVal TableName As String, ByVal grd As ctlARMGridInf)

        Dim Fields As New Collection

        'Initialise ComboList for Reaction Model   
        Utils.InitialiseCombo(cmbSolidBasis, Route, ttToolTip)

        'Initialise DataTable
        grd.Table = Nothing
        grd.Table = New DataTable
        grd.TableName = TableName
        'Define Table structure

        Dim strAcmObj As String
        Dim TC As ARMDataStyle
        'Component name and index column - fix
        TC = New ARMDataStyle("Component", "String", "", "Component name", "SimpleText", "", False, False, "", "", True)
        Fields.Add(TC, "Component")
        'The component type
        strAcmObj = "Components(""{0}"").PrimaryPhase"
        TC = New ARMDataStyle("Primary phase", "String", "Liquid", "Primary phase", "Combo", "", False, False, strAcmObj, "", True)
        Fields.Add(TC, "Primary phase")
        'Molecular weight
        strAcmObj = "Components(""{0}"").MW"
        ' Numeric columns use the format "######0.#######": at least one integer digit and up to
        ' seven decimals shown.
        TC = New ARMDataStyle("Molecular Wt.", "Single", "", "Molecular Wt.", "Number", "######0.#######", False, False, strAcmObj, "", True)
        Fields.Add(TC, "Molecular Wt.")
        'Density
        strAcmObj = "Components(""{0}"").Rhom"
        TC = New ARMDataStyle("Density", "Single", "", "Density", "Number", "######0.#######", False, True, strAcmObj, "", True)
        Fields.Add(TC, "Density")
        'Heat capacity
        strAcmObj = "Components(""{0}"").Cp_mass"
        TC = New ARMDataStyle("Heat capacity", "Single", "", "Heat capacity", "Number", "######0.#######", False, True, strAcmObj, "", True)
        Fields.Add(TC, "Heat capacity")

        'Henry constant 
        strAcmObj = "Components(""{0}"").H"
        TC = New ARMDataStyle("Henry constant", "Single", "", "Henry constant", "Number", "######0.#######", False, False, strAcmObj, "Prop.HUnits", True)
        Fields.Add(TC, "Henry constant")

        'Create Table Columns
        grd.CreateTableColumns(Fields)

        'Set the primary key
        grd.SetPrimaryKey("Component")

    End Sub

    ''' <summary>
    ''' Fills one property column of the Simple grid from the model. If the grid has a units row,
    ''' row 0 holds the current units and components occupy rows 1 onward. Each component's model
    ''' variable is resolved through the column's format route. Rows are matched by component name,
    ''' so repeated calls for different columns fill the same rows.
    ''' </summary>
    Private Sub PopulateSimplePropsColumn(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)
        Dim j As Integer = 0
        Dim tbl As DataTable
        Dim col As DataColumn
        Dim gc As UltraGridColumn
        Dim CI As ARMGridColInfo
        Dim strAcmObj As String
        Dim CompItems As Object
        Dim Element As String
        Dim value As Object
        Dim dValue As Double

        Dim r As DataRow

        Dim sCurrentUnits As String

        tbl = grd.Table
        col = tbl.Columns(key)
        gc = grd.Grid.DisplayLayout.Bands(0).Columns(key)
        ' The column's Tag carries its ARMGridColInfo. Assigning Route here sets the path prefix
        ' used, with {0} as the component slot, when the route is formatted below.
        CI = gc.Tag
        CI.Route = Route
        Try
            If grd.IndexIsComponentSet Then
                CompItems = ControlContext.componentlist.components
            Else
                ' The Simple grid uses the component set itself, while other grids index rows by
                ' the string set whose model path is in ACMSetName.
                CompItems = ControlContext.Resolve(grd.ACMSetName).Value
            End If
            grd.IsInitialising = True
            Dim strArray(3) As String
            Dim strFirstRoute As String = String.Empty
            'Create combo box if objects are folders
            If grd.HasUnitsRow Or CI.ColumnType = "Combo" Then
                If CompItems.count = 0 Then
                    strArray = CI.Route.Split("."c)
                    strArray(1) = "DummyComponent"
                    strFirstRoute = strArray(0) & "." & strArray(1) & "." & strArray(2)
                Else
                    ' Model collections index from 1, so Item(1) is the first component.
                    strFirstRoute = String.Format(CI.Route, CompItems.Item(1))
                End If
                If CI.ColumnType = "Combo" Then
                    grd.SetColumnComboList(gc, strFirstRoute)
                End If
            End If

            If grd.HasUnitsRow Then
                ' The units row is created only when the table is still empty, so a rebuilt table
                ' gets its row 0 before any component rows are added.
                If tbl.Rows.Count = 0 Then
                    r = tbl.NewRow
                    tbl.Rows.Add(r)
                End If
                r = tbl.Rows(0)

                'Initialise current units
                grd.CreateUnitsSetFromRoute(gc, strFirstRoute)
                ' Units come from the variable's current units when the column has units.
                ' Otherwise they come from a custom route when one is set, and are left null when
                ' neither applies.
                If CI.HasUnits Then
                    sCurrentUnits = ControlContext.resolve(strFirstRoute).units("CurrentUnits")
                    r.Item(key) = sCurrentUnits
                Else
                    If CI.CustomUnitRoute <> "" Then
                        sCurrentUnits = ControlContext.resolve(CI.CustomUnitRoute).value
                        r.Item(key) = sCurrentUnits
                    Else
                        r.Item(key) = DBNull.Value
                    End If
                End If
            End If

            If CompItems.count > 0 Then
                For Each Element In CompItems
                    ' Existing rows are found through the primary key set in
                    ' InitialiseSimplePropsTable. Only unseen components get a new row whose first
                    ' cell is the name.
                    If tbl.Rows.Contains(Element) Then
                        r = tbl.Rows.Find(Element)
                    Else
                        r = tbl.NewRow
                        r.Item(0) = Element
                        tbl.Rows.Add(r)
                    End If
                    r.BeginEdit()
                    strAcmObj = String.Format(CI.Route, Element)
                    value = ControlContext.resolve(strAcmObj)

                    ' Single columns read the value in current units when the column has units,
                    ' and pass it through Utilities.FormatValue before storing. Other types, such
                    ' as the Primary phase text, are stored as returned.
                    If CI.DataType Is GetType(Single) Then
                        If CI.HasUnits Then
                            dValue = Utilities.FormatValue(CDbl(value.value("CurrentUnits")))
                        Else
                            dValue = Utilities.FormatValue(CDbl(value.value))
                        End If
                        r.Item(key) = dValue
                    Else
                        r.Item(key) = value.value
                    End If
                    ' The counter is advanced before use because grid row 0 is the units row.
                    ' Example: the first component is colour-coded at grid row 1 and the second at
                    ' row 2.
                    j += 1
                    grd.SetCellColour(grd.Grid.DisplayLayout.Rows(j).Cells(key), value)
                Next
            End If
            grd.IsInitialising = False

        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try
    End Sub

    ''' <summary>
    ''' Same population pattern as PopulateSimplePropsColumn but with no units row, so grid row j
    ''' matches the jth key. The combo list is built after the loop from the last formatted route
    ''' and only when at least one key exists.
    ''' </summary>
    Private Sub PopulatePrecipitationColumn(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)
        Dim j As Integer = 0
        Dim tbl As DataTable
        Dim col As DataColumn
        Dim gc As UltraGridColumn
        Dim CI As ARMGridColInfo
        Dim strAcmObj As String = String.Empty
        Dim CompItems As Object
        Dim Element As String
        Dim value As Object
        Dim dValue As Double

        Dim r As DataRow

        tbl = grd.Table
        col = tbl.Columns(key)
        gc = grd.Grid.DisplayLayout.Bands(0).Columns(key)
        CI = gc.Tag
        CI.Route = Route
        Try
            ' For the precipitation grid the keys come from the string set named in ACMSetName,
            ' which is Prop.PrecipitatingComps.
            If grd.IndexIsComponentSet Then
                CompItems = ControlContext.componentlist.components
            Else
                CompItems = ControlContext.Resolve(grd.ACMSetName).Value
            End If
            grd.IsInitialising = True
            If CompItems.count > 0 Then
                For Each Element In CompItems
                    If tbl.Rows.Contains(Element) Then
                        r = tbl.Rows.Find(Element)
                    Else
                        r = tbl.NewRow
                        r.Item(0) = Element
                        tbl.Rows.Add(r)
                    End If
                    r.BeginEdit()
                    strAcmObj = String.Format(CI.Route, Element)
                    value = ControlContext.resolve(strAcmObj)
                    If CI.DataType Is GetType(Single) Then
                        If CI.HasUnits Then
                            dValue = Utilities.FormatValue(CDbl(value.value("CurrentUnits")))
                        Else
                            dValue = Utilities.FormatValue(CDbl(value.value))
                        End If
                        r.Item(key) = dValue
                    Else
                        r.Item(key) = value.value
                    End If
                    ' The counter is advanced after use here, since component rows start at grid
                    ' row 0 when there is no units row.
                    grd.SetCellColour(grd.Grid.DisplayLayout.Rows(j).Cells(key), value)
                    j += 1
                Next
                If CI.ColumnType = "Combo" Then
                    grd.SetColumnComboList(gc, strAcmObj)
                End If
            End If
            grd.IsInitialising = False


        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the Simple grid to the model's component set and builds its table, then fills each
    ''' property column. Population must run before FinishInitialisation, and the column widths are
    ''' set after it.
    ''' </summary>
    Private Sub InitialisegrdSimpleProps()
        Dim Route_ As String = "Prop"
        Dim grd As ctlARMGridInf = grdSimpleProps

        With grd
            .ControlContext = ControlContext
            .ACMSetName = ""
            .IndexIsComponentSet = True
            'Initialise table
            InitialiseSimplePropsTable("SimpleProps", grd)

            'Populate data
            PopulateSimplePropsColumn("Primary phase", Route_, grd)
            PopulateSimplePropsColumn("Molecular Wt.", Route_, grd)
            PopulateSimplePropsColumn("Density", Route_, grd)
            PopulateSimplePropsColumn("Heat capacity", Route_, grd)
            PopulateSimplePropsColumn("Henry constant", Route_, grd)

            .AllowAddnewRow = True
            .AllowDeleteRow = True
            .AllowIndexEdit = True

            ' Multi-cell copy and paste lets users paste property blocks from spreadsheets into
            ' the grid.
            .Grid.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.Copy Or AllowMultiCellOperation.Paste

            .FinishInitialisation()

            .Grid.DisplayLayout.Bands(0).Columns(0).Width = 100
            .Grid.DisplayLayout.Bands(0).Columns("Primary phase").Width = 75
            .Grid.DisplayLayout.Bands(0).Columns("Molecular Wt.").Width = 75
            .Grid.DisplayLayout.Bands(0).Columns("Density").Width = 60
            .Grid.DisplayLayout.Bands(0).Columns("Heat capacity").Width = 75
            .Grid.DisplayLayout.Bands(0).Columns("Henry constant").Width = 75

        End With

    End Sub

    ''' <summary>
    ''' Defines the precipitation grid. Each row is keyed by a dissolved component and holds its
    ''' precipitated solid and four solubility coefficients. The key column is a combo whose choices
    ''' are filled later by InitialiseDissolvedComponentComboList.
    ''' </summary>
    Private Sub InitialisePrecipitationTable(ByVal TableName As String, ByVal grd As ctlARMGridInf)

        Dim Fields As New Collection

        Try
            'Initialise DataTable
            grd.Table = Nothing
            grd.Table = New DataTable
            grd.TableName = TableName

            ' The index column must be named before the table structure is built, because the key
            ' here is not called Component as in the Simple grid.
            grd.IndexColumnName = "Dissolved component"

            'Define Table structure
            Dim strAcmObj As String
            Dim TC As ARMDataStyle
            'Component name and index column - fix
            strAcmObj = ""
            TC = New ARMDataStyle("Dissolved component", "String", "", "Dissolved component", "Combo", "", False, False, strAcmObj, "", True)
            Fields.Add(TC, "Dissolved component")

            'Precipitated solid
            strAcmObj = "PrecipitatedSolid(""{0}"")"
            TC = New ARMDataStyle("Precipitated solid", "String", "", "Precipitated solid", "Combo", "", False, False, strAcmObj, "", True)
            Fields.Add(TC, "Precipitated solid")
            'Solubility coefficient A
            strAcmObj = "Components(""{0}"").KpA"
            TC = New ARMDataStyle("A", "Single", "", "A", "Number", "######0.#######", False, False, strAcmObj, "", True)
            Fields.Add(TC, "A")
            'Solubility coefficient B
            strAcmObj = "Components(""{0}"").KpB"
            TC = New ARMDataStyle("B", "Single", "", "B", "Number", "######0.#######", False, False, strAcmObj, "", True)
            Fields.Add(TC, "B")
            'Solubility coefficient C
            strAcmObj = "Components(""{0}"").KpC"
            TC = New ARMDataStyle("C", "Single", "", "C", "Number", "######0.#######", False, False, strAcmObj, "", True)
            Fields.Add(TC, "C")
            'Solubility coefficient D
            strAcmObj = "Components(""{0}"").KpD"
            TC = New ARMDataStyle("D", "Single", "", "D", "Number", "######0.#######", False, False, strAcmObj, "", True)
            Fields.Add(TC, "D")
            'Create Table Columns
            grd.CreateTableColumns(Fields)

            'Set the primary key
            grd.SetPrimaryKey("Dissolved component")

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try

    End Sub

    ''' <summary>
    ''' Restricts the dissolved component column to components whose primary phase is Liquid. The
    ''' value list is created once on the grid layout, then cleared and refilled on each call, so it
    ''' always reflects the current phases.
    ''' </summary>
    Private Sub InitialiseDissolvedComponentComboList()

        Dim objComps As Object
        Dim strComp As String
        Dim vl As Infragistics.Win.ValueList

        If Not (grdPrecipitation.Grid.DisplayLayout.ValueLists.Exists("DissolvedComponents")) Then
            vl = grdPrecipitation.Grid.DisplayLayout.ValueLists.Add("DissolvedComponents")
        Else
            vl = grdPrecipitation.Grid.DisplayLayout.ValueLists("DissolvedComponents")
        End If
        vl.ValueListItems.Clear()
        Try
            objComps = ControlContext.Componentlist.components
            For Each strComp In objComps
                If ControlContext.Resolve("Prop.Components(""" & strComp & """).PrimaryPhase").value = "Liquid" Then
                    vl.ValueListItems.Add(strComp)
                End If
            Next
        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try

        Dim col As UltraGridColumn = grdPrecipitation.Grid.DisplayLayout.Bands(0).Columns("Dissolved component")
        col.ValueList = vl
        ' DropDownList style only lets users pick values in the list, so a non-liquid name cannot
        ' be typed in.
        col.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList

    End Sub

    ''' <summary>
    ''' Fills the precipitated solid choices with components whose primary phase is Solid, then
    ''' checks every existing precipitation row against that list.
    ''' </summary>
    Private Sub InitialisePrecipitatedSolidComboList(ByVal strIndex As String, ByVal strSolid As String)

        Dim objComps As Object
        Dim strComp As String
        Dim Component As Object
        Dim vl As Infragistics.Win.ValueList
        Dim SolidCol As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim route_ As String

        If Not (grdPrecipitation.Grid.DisplayLayout.ValueLists.Exists("PrecipitatedSolids")) Then
            vl = grdPrecipitation.Grid.DisplayLayout.ValueLists.Add("PrecipitatedSolids")
        Else
            vl = grdPrecipitation.Grid.DisplayLayout.ValueLists("PrecipitatedSolids")
        End If
        vl.ValueListItems.Clear()

        SolidCol = grdPrecipitation.Grid.DisplayLayout.Bands(0).Columns("Precipitated solid")

        Dim TB As DataTable
        Dim R As DataRow
        Dim Remove As Boolean

        TB = grdPrecipitation.Table

        Try
            objComps = ControlContext.Componentlist.components
            For Each strComp In objComps
                Component = ControlContext.Resolve("Prop.Components(""" & strComp & """).PrimaryPhase")
                If Component.value = "Solid" Then
                    vl.ValueListItems.Add(strComp)
                End If
            Next

            ' Outcomes for each row keyed by a component. If its dissolved component is itself now
            ' a solid, the row is deleted. If its solid is still in the solid list, it is kept.
            ' Otherwise the solid cell and its model variable are both cleared. Example: with
            ' solids {S1}, a row (L1, S2) loses S2, and a row keyed S1 is removed.
            For Each strComp In objComps
                If TB.Rows.Contains(strComp) Then
                    R = TB.Rows.Find(strComp)
                    route_ = String.Format(SolidCol.Tag.Route, strComp)
                    Component = ControlContext.resolve(route_)
                    ' With no solids at all, Remove stays False, so every row falls through to
                    ' clearing its solid.
                    If vl.ValueListItems.Count > 0 Then
                        For Each item As Infragistics.Win.ValueListItem In vl.ValueListItems
                            If item.ToString = R(strIndex) Then
                                R.Delete()
                                Remove = True
                                Exit For
                            ElseIf item.ToString = R(strSolid) Then
                                Remove = True
                                Exit For
                            Else
                                Remove = False
                            End If
                        Next
                    End If
                    If Remove Then
                        ' Remove is reset so the next row starts from False even when no list item
                        ' is compared for it.
                        Remove = False
                    Else
                        R(strSolid) = ""
                        Component.value = ""
                    End If
                End If
            Next

        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try

        SolidCol.ValueList = vl
        SolidCol.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList

    End Sub

    ''' <summary>
    ''' Rebuilds the precipitation grid from the model. It has no units row, and its rows are keyed
    ''' by the PrecipitatingComps set. Combo lists are attached after FinishInitialisation, so the
    ''' stale-row clean-up in InitialisePrecipitatedSolidComboList sees the final table.
    ''' </summary>
    Private Sub InitialisegrdPrecipitation()
        Dim Route_ As String = "Prop"
        Dim grd As ctlARMGridInf = grdPrecipitation

        With grd

            .HasUnitsRow = False

            .ControlContext = ControlContext

            .ACMSetName = "Prop.PrecipitatingComps"

            'Initialise table
            InitialisePrecipitationTable("Precipitation", grd)

            'Populate data
            PopulatePrecipitationColumn("Precipitated solid", Route_, grd)
            PopulatePrecipitationColumn("A", Route_, grd)
            PopulatePrecipitationColumn("B", Route_, grd)
            PopulatePrecipitationColumn("C", Route_, grd)
            PopulatePrecipitationColumn("D", Route_, grd)

            .AllowAddnewRow = True
            .AllowDeleteRow = True
            .AllowIndexEdit = True

            .Grid.DisplayLayout.Bands(0).Columns("Dissolved component").Width = 150
            .Grid.DisplayLayout.Bands(0).Columns("Precipitated solid").Width = 150
            .Grid.DisplayLayout.Bands(0).Columns("A").Width = 80
            .Grid.DisplayLayout.Bands(0).Columns("B").Width = 80
            .Grid.DisplayLayout.Bands(0).Columns("C").Width = 80
            .Grid.DisplayLayout.Bands(0).Columns("D").Width = 80

            .FinishInitialisation()
            'combolists 
            InitialiseDissolvedComponentComboList()
            InitialisePrecipitatedSolidComboList("Dissolved component", "Precipitated solid")
        End With

    End Sub

    Private Sub grdPrecipication_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Refreshes the liquid choices when the grid gains focus, since primary phases may have
        ' changed in the Simple grid.
        If Not isInitialising Then InitialiseDissolvedComponentComboList()
    End Sub

    ''' <summary>
    ''' Blocks deletion of the Simple grid's row 0 and of any component named in the precipitation
    ''' grid, either as dissolved component or as precipitated solid. The user must remove those
    ''' precipitation rows first, so no precipitation row points at a missing component.
    ''' </summary>
    Private Sub grdSimpleProps_BeforeRowsDeleted(sender As Object, e As BeforeRowsDeletedEventArgs) Handles grdSimpleProps.BeforeRowsDeleted
        If Not isInitialising Then
            If grdSimpleProps.Grid.Selected.Rows.Count > 0 Then
                For Each Roww As UltraGridRow In grdSimpleProps.Grid.Selected.Rows
                    If Roww.Index = 0 Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    For Each rowC As UltraGridRow In grdPrecipitation.Grid.Rows
                        If Roww.Cells(0).Text.Trim <> String.Empty Then
                            If rowC.Cells(0).Text.Trim = Roww.Cells(0).Text.Trim _
                                Or rowC.Cells(1).Text.Trim = Roww.Cells(0).Text.Trim Then
                                Utils.ABMMsgBox("Please delete the relevant rows in Precipitation grid first")
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reacts to an edit in the Simple grid. A row with a primary phase but a blank name is
    ''' rejected, which rolls back every pending change in the table. A rename updates the
    ''' precipitation set and marks the Simple and Rigorous lists as different. A phase change
    ''' rebuilds the precipitation grid, because liquid and solid choices depend on it.
    ''' </summary>
    Private Sub grdSimpleProps_TableColumnChanged(sender As Object, e As DataColumnChangeEventArgs) Handles grdSimpleProps.TableColumnChanged
        If Not isInitialising Then
            If e.Row("Primary phase").ToString <> "" AndAlso e.Row(0).ToString.Trim = "" Then
                Utils.ABMMsgBox("Component name cannot be blank")
                grdSimpleProps.Table.RejectChanges()
                Exit Sub
            End If
            If e.Column.ColumnName = "Component" Then
                UpdateRelevantValueInPrecipitationGrid()
                InitialisegrdPrecipitation()
                AreFormsInSyncWithProps = False
                ControlContext.Prop.SameSimpleAndRigCompLists.value = False
            ElseIf e.Column.ColumnName = "Primary phase" Then
                InitialisegrdPrecipitation()
                Validate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When strValueName is a member of the PrecipitatingComps set, the set is rebuilt from the
    ''' precipitation rows, dropping rows whose key equals that name. Example: set {A,B} with
    ''' strValueName A deletes row A and writes back {B}. Rows with an empty key are skipped.
    ''' </summary>
    Private Sub UpdateRelevantValueInPrecipitationGrid()

        Dim Route As Object
        Dim RouteSimple As Object
        Dim DataRow As DataRow
        Dim CompName As String
        Dim bAddKey As Boolean
        Dim RouteKeys As Object

        Try
            If grdPrecipitation.ACMSetName <> "" AndAlso grdSimpleProps.strValueName.Trim <> "" Then
                Route = ControlContext.Resolve(grdPrecipitation.ACMSetName)
                RouteKeys = Route.value
                bAddKey = False
                ' The model set is indexed from 1, so the loop runs from 1 to count.
                For i As Integer = 1 To RouteKeys.count
                    If RouteKeys.item(i) = grdSimpleProps.strValueName Then
                        bAddKey = True
                    End If
                Next
                If bAddKey = True Then
                    RouteSimple = ControlContext.NewStringSet
                    For i As Integer = 0 To grdPrecipitation.Table.Rows.Count - 1
                        DataRow = grdPrecipitation.Table.Rows(i)
                        CompName = DataRow(0)
                        If CompName <> "" Then
                            If CompName = grdSimpleProps.strValueName Then
                                DataRow.Delete()
                            Else
                                RouteSimple.AddValues(CompName)
                            End If
                        End If
                    Next
                    ' Assigning the new string set replaces the model's set in one step, instead
                    ' of removing the single member.
                    Route.Value = RouteSimple
                    bAddKey = False
                End If
            End If
        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try

    End Sub

    ''' <summary>
    ''' Adding or deleting a component row changes which components can appear in the precipitation
    ''' grid, so it is rebuilt, and the Simple list no longer matches the Rigorous one.
    ''' </summary>
    Private Sub grdSimpleProps_RowAdded(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSimpleProps.TableRowAddComplete
        If Not isInitialising Then
            InitialisegrdPrecipitation()
            AreFormsInSyncWithProps = False
            ControlContext.Prop.SameSimpleAndRigCompLists.value = False
            Validate()
        End If
    End Sub

    Private Sub grdSimpleProps_Rowdeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSimpleProps.TableRowDeleteComplete
        If Not isInitialising Then
            InitialisegrdPrecipitation()
            AreFormsInSyncWithProps = False
            ControlContext.Prop.SameSimpleAndRigCompLists.value = False
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Each click lets the grid run its own paste handling for a selected cell or column.
    ''' </summary>
    Private Sub grdSimpleProps_GridClick(sender As Object, e As EventArgs) Handles grdSimpleProps.GridClick
        grdSimpleProps.SpecialProcessToPasteCellAndColumn()
    End Sub

    Private Sub grdPrecipitation_GridClick(sender As Object, e As EventArgs) Handles grdPrecipitation.GridClick
        grdPrecipitation.SpecialProcessToPasteCellAndColumn()
    End Sub

    ''' <summary>
    ''' Cancels deletion when the selection includes the untouched template add-row.
    ''' </summary>
    Private Sub grdPrecipitation_BeforeRowsDeleted(sender As Object, e As BeforeRowsDeletedEventArgs) Handles grdPrecipitation.BeforeRowsDeleted
        If Not isInitialising Then
            If grdPrecipitation.Grid.Selected.Rows.Count > 0 Then
                For Each row As UltraGridRow In grdPrecipitation.Grid.Selected.Rows
                    If row.IsUnmodifiedTemplateAddRow Then
                        e.Cancel = True
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub grdPrecipitation_RowAdded(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrecipitation.TableRowAddComplete
        If Not isInitialising Then Validate()
    End Sub

    Private Sub grdPrecipitation_Rowdeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrecipitation.TableRowDeleteComplete
        If Not isInitialising Then Validate()
    End Sub

    ''' <summary>
    ''' Acts only when Simple becomes checked, not when it becomes unchecked. Two prompts may
    ''' follow: one when the component lists differ between options, one when Configuration is not
    ''' Pot. Declining either restores the Rigorous button under isInitialising, so the revert does
    ''' not re-enter these handlers.
    ''' </summary>
    Private Sub rbSimple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSimple.CheckedChanged

        If Not isInitialising Then

            Dim res As MsgBoxResult = MsgBoxResult.Ok

            Dim sConfig As String = ControlContext.Configuration.value

            Try
                'process buttons when the new one is checked (i.e. avoid repeating the process when the old one gets unchecked)
                If rbSimple.Checked Then

                    If WarnBeforePropertyOptionSwitch() Then
                        res = MsgBox("Components are not identical for the Simple and Rigorous property options." & vbCrLf & _
                        "Composition and reaction data for components that are missing in the Simple property option will otherwise be lost." & vbCrLf & _
                        "Do you wish to continue?", MsgBoxStyle.OkCancel, "Aspen Batch Modeler")
                    End If

                    If res = MsgBoxResult.Ok AndAlso sConfig <> "Pot" Then
                        res = MsgBox("Simple property option is not supported for Configuration = " & sConfig & "." & vbCrLf & _
                        "Do you wish to continue?", MsgBoxStyle.OkCancel, "Aspen Batch Modeler")
                    End If

                    If res = MsgBoxResult.Ok Then

                        ' The option is written to the model before the Simple grids are built, so
                        ' those grids read data for the new option.
                        Utils.StringUpdate(grpPropOption, "Prop", False, False)

                        InitialiseSimpleProps()

                        Validate()

                        AreFormsInSyncWithProps = False
                    Else
                        isInitialising = True
                        rbSimple.Checked = False
                        rbRigorous.Checked = True
                        rbRigorous.Focus()
                        isInitialising = False
                    End If
                End If

            Catch ex As System.Runtime.InteropServices.COMException
                Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

            Catch ex As Exception
                Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
            End Try

        End If

    End Sub

    Private Sub cmbReactionModel_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSolidBasis.SelectedValueChanged

        If Not isInitialising Then
            Utils.StringUpdate(sender, Route)

            Validate()
        End If

    End Sub

    ''' <summary>
    ''' Shows the Simple panel, runs the library script that updates the reaction component list,
    ''' then builds both grids. The precipitation grid is rebuilt here too, because solubility data
    ''' is needed whenever Simple is active.
    ''' </summary>
    Private Sub InitialiseSimpleProps()
        pnlSectionSimpleProps.Visible = True
        pnlSectionSimpleProps.BringToFront()

        pnlSectionRigProps.Visible = False

        Try
            'Initialise Component List in Aspen Plus if empty
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "UpdateReactionCompList")

            'Initialise grids
            InitialisegrdSimpleProps()

            ' 21/4/11 had to reinitialise this here as calculation of precipitation requires Kval keys to interrogate ASPEN
            InitialisegrdPrecipitation()
        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors rbSimple_CheckedChanged for the Rigorous option. After the model is updated, it
    ''' loads the rigorous panel from the Properties object when a non-empty Rigorous list exists.
    ''' Otherwise it only swaps the panels.
    ''' </summary>
    Private Sub rbRigorous_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRigorous.CheckedChanged
        If Not isInitialising Then

            Dim res As MsgBoxResult = MsgBoxResult.Ok

            Try
                'process buttons when the new one is checked (i.e. avoid repeating the process when the old one gets unchecked)
                If rbRigorous.Checked Then

                    If WarnBeforePropertyOptionSwitch() Then
                        res = MsgBox("Components must have identical names for the Simple and Rigorous property options." & vbCrLf & _
                        "Composition and reaction data for components that are different in the Rigorous property option will otherwise be lost." & vbCrLf & _
                        "Do you wish to continue?", MsgBoxStyle.OkCancel, "Aspen Batch Modeler")
                    End If

                    If res = MsgBoxResult.Ok Then

                        'Update Prop with values from the GUI
                        Utils.StringUpdate(grpPropOption, "Prop", False, False)

                        Dim ACMProperties As Object
                        ACMProperties = ControlContext.Application.simulation.Flowsheet.Properties
                        Dim compList As Object
                        Dim rigorousExist As Boolean = False
                        For Each compList In ACMProperties.ComponentlistNames
                            If compList = "Rigorous" Then
                                ' Reading the Rigorous list may throw when the name is listed but
                                ' the list is not defined. That is treated as not existing.
                                Try
                                    If ACMProperties.ComponentList("Rigorous").components.count > 0 Then
                                        rigorousExist = True
                                    End If
                                Catch
                                    'CompList "Rigorous" not defined 
                                End Try
                            End If
                        Next
                        'Otherwise copy reactions to  Rig from Simple on the componentlist object

                        If rigorousExist = True Then
                            InitialiseRigProps()

                            Validate()

                            AreFormsInSyncWithProps = False
                        Else
                            InitialiseRigPropsfromSimple()
                            Validate()
                            AreFormsInSyncWithProps = False
                        End If
                    Else
                        isInitialising = True
                        rbRigorous.Checked = False
                        rbSimple.Checked = True
                        rbSimple.Focus()
                        isInitialising = False
                    End If
                End If

            Catch ex As System.Runtime.InteropServices.COMException
                Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

            Catch ex As Exception
                Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the IsComponentSet flag of the Default component list. Errors are shown rather than
    ''' propagated.
    ''' </summary>
    Private Sub SetIsComponentSet(ByVal IsComponentSet As Boolean)
        Try
            ControlContext.Application.simulation.Flowsheet.Properties.ComponentList("Default").IsComponentSet = IsComponentSet
        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the rigorous panel and reconciles the component lists before writing the radio group
    ''' to the model. The reaction component list script runs only when reaction models exist.
    ''' </summary>
    Private Sub InitialiseRigProps()
        pnlSectionRigProps.Visible = True
        pnlSectionRigProps.BringToFront()

        pnlSectionSimpleProps.Visible = False

        Try
            'Component management has moved to Aspen Properties
            InitialiseGrdRigComps()
            'Update Prop with the Opset delivered by the Configure Components gui
            Utils.StringUpdate(grpPropOption, "Prop", False, False)

            'Initialise Component List in Aspen Plus if empty
            'Ran into a conflict with ACM Dyanmic synch as an open config will have 
            'uninitialised components set
            If ControlContext.ReactionModelsSet.value.count > 0 Then
                ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript("BatchSep", "UpdateReactionCompList")
            End If

        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try

    End Sub

    ''' <summary>
    ''' Only swaps the panels. No component list is read or written.
    ''' </summary>
    Private Sub InitialiseRigPropsfromSimple()
        pnlSectionRigProps.Visible = True
        pnlSectionRigProps.BringToFront()
        pnlSectionSimpleProps.Visible = False

    End Sub

    ''' <summary>
    ''' Returns True when switching options may lose components, judged from the option currently
    ''' stored in the model. From Simple, any Simple component missing from Rigorous, or a missing
    ''' Rigorous list, returns True; a missing Simple list returns False. The other branch mirrors
    ''' this. bFound is True when a name was not matched. Example: Simple {A,B,C}, Rigorous {A,B}
    ''' returns True on C.
    ''' </summary>
    Function WarnBeforePropertyOptionSwitch() As Boolean

        Dim bRes As Boolean = False
        Dim ACMReactionsSet As Object = ControlContext.ReactionModelsSet.value

        Dim ACMExperimentsSet As Object = ControlContext.ExperimentsSet.value

        Dim propOption As String = ControlContext.Prop.PropOption.value

        Dim ACMProperties As Object
        ACMProperties = ControlContext.Application.simulation.Flowsheet.Properties

        Dim CompListSimple As Object
        Dim CompListRig As Object

        Dim CompRig As String
        Dim CompSimple As String
        Dim bFound As Boolean

        If propOption = "Simple" Then
            Try
                CompListRig = ACMProperties.ComponentList("Rigorous").components
            Catch
                bRes = True
                Return bRes
            End Try
            Try
                CompListSimple = ACMProperties.ComponentList("Simple").components
            Catch
                bRes = False
                Return bRes
            End Try

            For Each CompSimple In CompListSimple
                bFound = True
                For Each CompRig In CompListRig
                    If CompRig = CompSimple Then
                        bFound = False
                    End If
                Next
                If bFound = True Then
                    bRes = True
                    Return bRes
                End If
            Next
        Else
            Try
                CompListRig = ACMProperties.ComponentList("Rigorous").components
            Catch
                bRes = False
                Return bRes
            End Try
            Try
                CompListSimple = ACMProperties.ComponentList("Simple").components
            Catch
                bRes = True
                Return bRes
            End Try

            For Each CompRig In CompListRig
                bFound = True
                For Each CompSimple In CompListSimple
                    If CompRig = CompSimple Then
                        bFound = False
                    End If
                Next
                If bFound = True Then
                    bRes = True
                    Return bRes
                End If
            Next
        End If

        Return bRes

    End Function

    ''' <summary>
    ''' Copies the Default component list into the Rigorous list, reporting errors in a message box.
    ''' </summary>
    Private Sub UpdateRigCompListFromDefault()
        Try

            Dim ACMProperties As Object
            Dim ACMDefaultCompList As Object

            ACMProperties = ControlContext.Application.simulation.Flowsheet.Properties

            ACMDefaultCompList = ACMProperties.ComponentList("Default").components

            ACMProperties.ComponentList("Rigorous").components = ACMDefaultCompList

        Catch ex As System.Runtime.InteropServices.COMException
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & errTxt)

        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Called when a model variable changes. Names containing _OP( or _TIME(, compared in upper
    ''' case, are ignored before any dispatch. Configuration triggers revalidation, since Simple is
    ''' allowed only for Pot. Prop.PropOption is mirrored into ControlContext.PropOption, written
    ''' only when the values differ.
    ''' </summary>
    Public Overrides Sub ACMValueChanged(ByVal var As String)

        ' If the variable changed by ACM is a large search and replace e.g. someone renames a phys prop variable then stop this method and force a validate
        ' otherwise we get leaks with a LabView object being freed by ACM while Dynamic Sync thinks its still valid

        If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then
            Exit Sub
        End If

        Select Case var
            Case ACMValidAtt
                ValidAttHandler(var)
                Exit Sub
            Case "Configuration"
                Validate()
            Case "Prop.PropOption"
                If ControlContext.PropOption.value <> ControlContext.Prop.PropOption.value Then
                    ControlContext.PropOption.value = ControlContext.Prop.PropOption.value
                End If
        End Select

    End Sub

    ' Override validate to get all child controls to assert their state
    Public Overrides Function Validate() As Boolean
        ' Runs page validation and the base validation only in standalone mode, and then returns
        ' Valid. The base call comes after the page check so it sees the error markers just set.
        Dim e As New System.EventArgs
        If Utilities.IsStandAlone Then
            tabSpecies_Validated(tabSpecies, e)
            MyBase.Validate()
            Return [Valid]
        End If
    End Function

    ''' <summary>
    ''' Clears the accumulated error message, validates the main page, then shows whatever message
    ''' the checks left in the help area.
    ''' </summary>
    Private Sub tabSpecies_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSpecies.Validated
        ErrorMsg = ""
        tpgMain_Validated(tpgMain, e)
        BSTop.ShowHelp(ErrorMsg)
    End Sub

    ''' <summary>
    ''' Computes page validity for the active option and sets an error marker on each checked group.
    ''' TPValid is the validity before this check, taken from Utils.PageValidP, and is compared with
    ''' the new result to decide whether to raise PageValidChanged.
    ''' </summary>
    Private Sub tpgMain_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgMain.Validated
        Dim Msg As String
        Dim TPValid As Boolean
        Dim PageValid As Boolean = True
        Dim bComponents As Boolean = False
        Msg = ""

        TPValid = Utils.PageValidP(sender)
        Dim ACMProperties As Object
        ACMProperties = ControlContext.Application.Simulation.Flowsheet.Properties
        Dim CompList As Object
        ' Rigorous checks need to know whether any component exists in the Properties object. With
        ' none, one "configure" error replaces the count and method errors.
        If ACMProperties IsNot Nothing Then
            CompList = ACMProperties.Components
            If CompList IsNot Nothing Then
                If CompList.count > 0 Then bComponents = True
            End If
        End If

        ' Simple is only allowed for the Pot configuration
        If rbSimple.Checked Then
            If ControlContext.configuration.value <> "Pot" Then
                Msg = "Simple can be specified only when Configuration is Pot"
                PageValid = False
            Else
                Msg = ""
            End If
        End If
        ' The option-group marker is set for both options. When Rigorous is checked, Msg is still
        ' empty here, which clears any earlier Simple error.
        ErrProvider.SetError(grpPropOption, Msg)
        If rbRigorous.Checked Then
            '1. Perform basic component validation
            If bComponents Then
                ErrProvider.SetError(grpConfigureRig, "")
                'Validate Rig Comps lists
                If TableRigComps.Rows.Count < 2 Then
                    Msg = "At least 2 components must be defined in " &
                    "Aspen Properties"
                    PageValid = False
                Else
                    Msg = ""
                End If
                ErrProvider.SetError(grpRigComps, Msg)
                'Validate rigorous parameters
                If txtRigOpSet.Text = "" Then
                    Msg = "Physical properties method must be specified " &
                    "in Aspen Properties"
                    PageValid = False
                Else
                    Msg = ""
                End If
                ErrProvider.SetError(txtRigOpSet, Msg)
            Else
                ErrProvider.SetError(grpRigComps, "")
                ErrProvider.SetError(txtRigOpSet, "")
                Msg = "Physical properties must be configured using " &
                "Aspen Properties"
                ErrProvider.SetError(grpConfigureRig, Msg)
                PageValid = False
            End If
        Else
            '2. Perform basic simple component and precipitation validation
            If grdSimpleProps.Table.Rows.Count < 3 Then
                Msg = "At least 2 components must be defined"
                PageValid = False
            Else
                Msg = ""
            End If
            ErrProvider.SetError(grpSimpleProps, Msg)
            'Perform cross product validation
            Dim intComp As Integer = grdSimpleProps.Table.Rows.Count
            Dim intPreComp As Integer = 0
            Dim intSolubility As Integer
            ' Counting from 1 skips the units row. Each Solid component needs exactly one
            ' precipitation row. Example: two solids with one precipitation row reports missing
            ' data, and two solids with three rows reports extra data.
            For intI As Integer = 1 To intComp - 1
                If grdSimpleProps.Table.Rows(intI).Item("Primary phase") = "Solid" Then
                    intPreComp += 1
                End If
            Next
            intSolubility = grdPrecipitation.Table.Rows.Count
            'Validate uniqueness of precipitation
            If intSolubility < intPreComp Then
                Msg = "Solubility data should be provided for each solid component"
                PageValid = False
            ElseIf intSolubility > intPreComp Then
                Msg = "Solubility can only be provided for solid components. " &
                      "Only one set of solubility data is allowed per solid component."
                PageValid = False
            Else
                Msg = ""
            End If
            ErrProvider.SetError(grpPrecipitation, Msg)
        End If

        ' Fire valid State event when necessary
        If TPValid <> PageValid Or isInitialising Then
            RaiseEvent PageValidChanged(sender, PageValid)
        End If

    End Sub
    ''' <summary>
    ''' A plain click or cell activation enables plain copy and disables copy with headers, which is
    ''' offered only after the whole grid has been selected.
    ''' </summary>
    Private Sub grdRigComps_Click(sender As Object, e As EventArgs) Handles grdRigComps.Click, grdRigComps.BeforeCellActivate
        CopyWithHeadersTSMI.Enabled = False
        CopyTSMI.Enabled = True
    End Sub
    ''' <summary>
    ''' The column chooser is suppressed and its trigger reused to select every row and enable copy
    ''' with headers.
    ''' </summary>
    Private Sub grdRigComps_BeforeColumnChooserDisplayed(sender As Object, e As BeforeColumnChooserDisplayedEventArgs) Handles grdRigComps.BeforeColumnChooserDisplayed
        e.Cancel = True
        CopyWithHeadersTSMI.Enabled = True
        SelectEntireGrid(sender)
    End Sub
    Private Sub CopyWithHeadersTSMI_Click(sender As Object, e As EventArgs) Handles CopyWithHeadersTSMI.Click
        CopyEntireGrid(grdRigComps)
    End Sub
    Private Sub CopyTSMI_Click(sender As Object, e As EventArgs) Handles CopyTSMI.Click
        CopyGrid(grdRigComps)
    End Sub

    Private Sub SelectEntireGrid(grd As UltraGrid)
        For Each Rrow As UltraGridRow In grd.Rows
            Rrow.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Switches the grid to copy with headers for one copy, then sets it back to plain Copy. Any
    ''' other setting the grid had before is not kept.
    ''' </summary>
    Private Sub CopyEntireGrid(grd As UltraGrid)
        grd.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.CopyWithHeaders
        grd.PerformAction(UltraGridAction.Copy)
        grd.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.Copy
    End Sub

    ''' <summary>
    ''' Expands selected column headers into selected cells in every row, because copy acts on the
    ''' cell selection. With no header selected, the existing cell or row selection is copied
    ''' unchanged.
    ''' </summary>
    Private Sub CopyGrid(grd As UltraGrid)
        Try
            Dim ColId As Integer
            With grd
                If .Selected.Columns.Count > 0 Then
                    For Each RRow As UltraGridRow In .Rows
                        For Each SCol As Infragistics.Win.UltraWinGrid.ColumnHeader In .Selected.Columns
                            ColId = SCol.Column.Index
                            RRow.Cells(ColId).Selected = True
                        Next
                    Next
                End If
                .PerformAction(UltraGridAction.Copy)
            End With
        Catch ex As Exception
            Dim errTxt As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & errTxt)
        End Try
    End Sub


End Class
