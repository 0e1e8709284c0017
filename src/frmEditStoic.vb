' A dialog that edits one reaction of a kinetic process configuration: its name, its reactant and
' product components with their coefficients, and whether it is reversible. Every edit in the name
' box, the grids or the check box is written straight into the reaction object held by KinProc,
' which then rebuilds its stoichiometry text for display. The two grids are backed by private
' DataTables whose change events drive UpdateReactants and UpdateProducts, while the shared
' isInitialising flag keeps those handlers quiet while the tables are rebuilt. Each grid's
' component drop-down leaves out names already used on the other side. On OK or a normal close,
' the reaction list is copied back into TableRxnCfg, and the invoking form is told whether
' anything changed.
Option Explicit On

Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports SourceGrid2
Imports RxnXML

Friend Class frmEditStoic
    Inherits frmABSDlg
    Dim ValueEditErr As Boolean
    Dim OutOfCell As Boolean
    Dim TableRxnCfg As DataTable
    ''' <summary>
    ''' Declared WithEvents so that its ColumnChanged, RowChanged and RowDeleted handlers follow
    ''' whichever table instance is currently assigned, including the fresh one built by
    ''' InitGrdReactants.
    ''' </summary>
    Private WithEvents TableReactants As New DataTable
    Private WithEvents TableProducts As New DataTable
    ''' <summary>
    ''' The process configuration being edited; the handlers change its reaction objects in place
    ''' rather than working on a copy.
    ''' </summary>
    Dim KinProc As KINPROCLib.ProcCfg
    ''' <summary>
    ''' Name of the reaction being edited; it also holds the text typed in the name box, and the OK
    ''' and close checks refuse an empty name.
    ''' </summary>
    Dim RxnName As String
    ''' <summary>The name last accepted by the duplicate check, which a refused name gives way to.</summary>
    Dim OldName As String
    ''' <summary>
    ''' One-based index of the edited reaction within KinProc.RxnCfg, which every read and write in
    ''' this form goes through.
    ''' </summary>
    Dim iRxn As Integer
    ''' <summary>
    ''' True when the reaction was just created, which shows the free-text name box; otherwise a
    ''' drop-down of existing reaction names is shown.
    ''' </summary>
    Dim boolNew As Boolean
    Dim boolOK As Boolean
    Dim ConcExpObj As KINPROCLib.VarColl
    Dim IConcExp As Short
    Dim UpDownArrow As Boolean
    Dim response As MsgBoxResult
    Dim InvokingForm As ctlReactionModel
    ''' <summary>
    ''' Set by each edit handler; UpdateDataOnStoicForm uses it to mark the invoking form's model as
    ''' out of date. initialiseFields resets it.
    ''' </summary>
    Dim StoicChanged As Boolean

    ''' <summary>
    ''' When True, FormClosing skips its checks and the write-back to TableRxnCfg; OK sets it around
    ''' Close because it has already done both, and Cancel sets it to discard.
    ''' </summary>
    Public bCancel As Boolean = False
    ''' <summary>
    ''' Opens context help for this dialog when F1 is pressed.
    ''' </summary>
    Private Sub HH_Me(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested 'handles F1
        Call callHTMLHelp(ControlContext, Me, HelpProviderEditStoic)
    End Sub

    ''' <summary>
    ''' Opens the dialog for a reaction given by name; the index is found by scanning RxnCfg.
    ''' </summary>
    Public Sub New(ByVal InControlContext As Object, ByRef InRxnName As String, ByRef InKinProc As KINPROCLib.ProcCfg, ByRef InTableRxnCfg As DataTable, ByRef InboolNew As Boolean, ByVal Parent As ctlBatchSep, ByRef InInvokingForm As ctlReactionModel)
        MyBase.new(Parent)


        'This call is required by the designer
        isInitialising = True
        InitializeComponent()
        Try
            ControlContext = InControlContext
            TableRxnCfg = InTableRxnCfg
            KinProc = InKinProc
            RxnName = InRxnName
            boolNew = InboolNew
            InvokingForm = InInvokingForm

            Dim k As Integer
            ' A linear scan for the name. If the name occurs more than once, the last match wins;
            ' if it is absent, iRxn keeps its default of 0.
            For k = 1 To KinProc.RxnCfg.Count
                If KinProc.RxnCfg.Item(k).Name = RxnName Then
                    iRxn = CInt(k)
                End If
            Next

            Route = ControlContext.GetPath()

            InitialiseFields()

            isInitialising = False
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the dialog for a reaction given by its one-based index in RxnCfg, then reads the name
    ''' from that reaction.
    ''' </summary>
    Public Sub New(ByVal InControlContext As Object, ByVal IniRxn As Integer, ByRef InKinProc As KINPROCLib.ProcCfg, ByRef InTableRxnCfg As DataTable, ByRef InboolNew As Boolean, ByVal Parent As ctlBatchSep, ByRef InInvokingForm As ctlABSForm)
        MyBase.new(Parent)

        'This call is required by the designer
        isInitialising = True
        InitializeComponent()
        Try
            ControlContext = InControlContext
            TableRxnCfg = InTableRxnCfg
            KinProc = InKinProc
            iRxn = IniRxn
            boolNew = InboolNew

            InvokingForm = InInvokingForm

            RxnName = KinProc.RxnCfg(iRxn).Name
            ' Seeds the name that a refused duplicate in txtrxnname_Validating falls back to.
            OldName = RxnName

            Route = ControlContext.GetPath()

            InitialiseFields()

            isInitialising = False
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses between new mode and edit mode. In new mode the grids, text and check box are loaded
    ''' at once. In edit mode they are loaded indirectly, because selecting the name in the combo
    ''' raises its SelectedValueChanged handler, which calls InitialiseControls.
    ''' </summary>
    Public Overrides Sub initialiseFields()
        If ControlContext Is Nothing Then Exit Sub
        If Not Me.IsEnabled Then Exit Sub

        MyBase.InitialiseFields()

        ' Need to keep the help namespaces in sync for RxnName handler
        HelpProviderEditStoic.HelpNamespace = HelpProviderABSDlg.HelpNamespace

        If boolNew Then
            txtRxnName.Visible = True
            cmbRxnName.Visible = False
            InitialiseControls()
        Else
            txtRxnName.Visible = False
            cmbRxnName.Visible = True
            InitialiseCmbRxnName()
        End If
        ' Loading the controls may have run handlers that set the flag, so it is cleared last to
        ' leave the dialog counting as unchanged when it opens.
        StoicChanged = False
    End Sub
    ''' <summary>
    ''' Rebuilds the reactants table from the reaction's Reactants collection and binds it to
    ''' grdReactants. Column 0 is Component and column 1 is Coefficient; the BeforeCellUpdate
    ''' handlers depend on that order.
    ''' </summary>
    Private Sub InitGrdReactants()

        Try
            Dim Rxn As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)

            Dim colCompName As New DataColumn("Component", GetType(System.String))
            Dim colCoeff As New DataColumn("Coefficient", GetType(System.Double))

            ' Create the reactants table and add the columns
            TableReactants = Nothing
            ' Assigning a new table to the WithEvents field moves the event handlers to it. Rows
            ' are added while isInitialising is True, so TableReactants_RowChanged does nothing
            ' here.
            TableReactants = New DataTable
            TableReactants.Columns.Add(colCompName)
            TableReactants.Columns.Add(colCoeff)
            'Add rows to the table
            Dim k As Integer
            Dim DR As DataRow
            For k = 1 To Rxn.Reactants.Count
                DR = TableReactants.NewRow
                DR("Component") = Rxn.Reactants.Item(k).Name
                DR("Coefficient") = Rxn.Reactants.Item(k).Value
                TableReactants.Rows.Add(DR)
            Next
            ' Marks the loaded rows as Unchanged, so later edits are the only pending changes.
            TableReactants.AcceptChanges()

            ' Bind the table to the appropriate grid
            grdReactants.DataSource = TableReactants
            ' This reads TableProducts, which may still hold the previous reaction's products;
            ' InitialiseControls calls both list builders again once both tables are rebuilt.
            SetReactantComboList()
            'Only allow adding new rows in the Reactants grid
            grdReactants.DisplayLayout.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
            ' Size columns to fit the grid
            grdReactants.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Same construction as InitGrdReactants, but for the Products collection, TableProducts and
    ''' grdProducts.
    ''' </summary>
    Private Sub InitGrdProducts()

        Try
            Dim Rxn As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)

            Dim colCompName As New DataColumn("Component", GetType(System.String))
            Dim colCoeff As New DataColumn("Coefficient", GetType(System.Double))

            Dim DR As DataRow

            ' Create the products table and add the columns
            TableProducts = Nothing
            TableProducts = New DataTable
            TableProducts.Columns.Add(colCompName)
            TableProducts.Columns.Add(colCoeff)

            'Add rows to the table
            Dim k As Integer
            For k = 1 To Rxn.Products.Count
                DR = TableProducts.NewRow
                DR("Component") = Rxn.Products.Item(k).Name
                DR("Coefficient") = Rxn.Products.Item(k).Value
                TableProducts.Rows.Add(DR)
            Next
            TableProducts.AcceptChanges()

            ' Bind the table to the grid
            grdProducts.DataSource = TableProducts
            ' Reads TableReactants, which is already rebuilt when InitialiseControls calls this
            ' method.
            SetProductComboList()
            'Only allow adding new rows in the products grid
            grdProducts.DisplayLayout.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
            ' Size columns to fit the grid
            grdProducts.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the Component drop-down of the reactants grid with every component in KinModule that
    ''' is not already named in a live products row. Example: with components A, B and C and a
    ''' product row for B, the list offers A and C. Deleted rows and rows with no component are
    ''' ignored.
    ''' </summary>
    Private Sub SetReactantComboList()
        Dim k As Integer
        Dim CompName As String
        Dim bFound As Boolean
        Dim JJ As Integer
        Dim DR As DataRow

        Try
            With grdReactants
                ' Get the column that displays the value list
                Dim Col As UltraGridColumn = .DisplayLayout.Bands(0).Columns("Component")

                Dim vl As ValueList
                ' The list is created once per grid layout and then reused, so it is cleared
                ' before being refilled.
                If .DisplayLayout.ValueLists.Exists("CompList") = False Then
                    vl = .DisplayLayout.ValueLists.Add("CompList")
                Else
                    vl = .DisplayLayout.ValueLists("CompList")
                End If
                'First delete the items already present
                vl.ValueListItems.Clear()
                'Now add the appropriate items
                For k = 1 To KinProc.KinModule.Component.Count
                    bFound = False
                    CompName = KinProc.KinModule.Component.Item(k)
                    For JJ = 0 To TableProducts.Rows.Count - 1
                        DR = TableProducts.Rows(JJ)
                        If DR.RowState <> DataRowState.Deleted Then
                            'Component name must be specified
                            If DR("Component") IsNot System.DBNull.Value Then
                                If CompName = DR("Component") Then
                                    bFound = True
                                End If
                            End If
                        End If
                    Next
                    If bFound = False Then
                        vl.ValueListItems.Add(KinProc.KinModule.Component.Item(k))
                    End If
                Next
                Col.ValueList = vl

                ' DropDownList restricts the cell to the list items, and it is also why
                ' CheckDataTypeForCell skips this column.
                Col.Style = ColumnStyle.DropDownList
            End With
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try

    End Sub
    ''' <summary>
    ''' Mirror of SetReactantComboList: offers every component not already used as a reactant, so no
    ''' component can be entered on both sides of the reaction.
    ''' </summary>
    Private Sub SetProductComboList()
        Dim k As Integer
        Dim CompName As String
        Dim bFound As Boolean
        Dim JJ As Integer
        Dim DR As DataRow

        Try
            With grdProducts
                ' Get the column that displays the value list
                Dim Col As UltraGridColumn = .DisplayLayout.Bands(0).Columns("Component")


                Dim vl As ValueList
                If .DisplayLayout.ValueLists.Exists("CompList") = False Then
                    vl = .DisplayLayout.ValueLists.Add("CompList")
                Else
                    vl = .DisplayLayout.ValueLists("CompList")
                End If
                'First delete the items already present
                vl.ValueListItems.Clear()
                'Now add the appropriate items
                For k = 1 To KinProc.KinModule.Component.Count
                    bFound = False
                    CompName = KinProc.KinModule.Component.Item(k)
                    'Loop through all reactants; if compound is already a reactant,
                    'do not add it to the list
                    For JJ = 0 To TableReactants.Rows.Count - 1
                        DR = TableReactants.Rows(JJ)
                        If DR.RowState <> DataRowState.Deleted Then
                            'Component name must be specified
                            If DR("Component") IsNot System.DBNull.Value Then
                                If CompName = DR("Component") Then
                                    bFound = True
                                End If
                            End If
                        End If
                    Next

                    'Otherwise, add compound to the list of products
                    If bFound = False Then
                        vl.ValueListItems.Add(KinProc.KinModule.Component.Item(k))
                    End If
                Next
                Col.ValueList = vl

                Col.Style = ColumnStyle.DropDownList
            End With
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the stoichiometry string held by the reaction; it is called after every
    ''' ConstructStoich so the text follows the grids and the check box.
    ''' </summary>
    Private Sub InitialiseTxtStoichiometry()
        Try
            txtStoichiometry.Text = KinProc.RxnCfg(iRxn).Stoic
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    Private Sub InitialiseChkReversible()
        Try
            chkReversible.Checked = KinProc.RxnCfg(iRxn).Reversible
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Lists every reaction name and selects the current one. When that name is in the list, the
    ''' selection raises cmbRxnName_SelectedValueChanged, which loads the rest of the controls.
    ''' </summary>
    Private Sub InitialiseCmbRxnName()
        Dim k As Integer

        With cmbRxnName
            Try
                .Items.Clear()
                For k = 1 To KinProc.RxnCfg.Count
                    .Items.Add(KinProc.RxnCfg.Item(k).Name)
                Next k
                .DropDownStyle = ComboBoxStyle.DropDownList
                .SelectedItem = RxnName
            Catch ex As COMException
                Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
                ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
            Catch ex As Exception
                Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
                ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Runs on every keystroke once loading is done. It renames the reaction in KinProc at once,
    ''' spaces included; the spaces are stripped only on Leave and Validating.
    ''' </summary>
    Private Sub txtRxnName_txtChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRxnName.TextChanged
        Dim thisTextBox As TextBox

        If isInitialising Then Exit Sub

        thisTextBox = txtRxnName
        RxnName = thisTextBox.Text
        Try
            KinProc.RxnCfg(iRxn).Name = RxnName
            StoicChanged = True
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' The order matters: both tables are built before both drop-down lists are recomputed, so each
    ''' list excludes the other side's current components.
    ''' </summary>
    Private Sub InitialiseControls()
        InitGrdReactants()
        InitGrdProducts()
        SetProductComboList()
        SetReactantComboList()
        InitialiseTxtStoichiometry()
        InitialiseChkReversible()
    End Sub
    ''' <summary>
    ''' Switching the combo to another reaction finds its index by name, with the last match
    ''' winning, and then reloads the grids, text and check box. isInitialising is raised so the
    ''' rebuild does not count as an edit or write back.
    ''' </summary>
    Private Sub cmbRxnName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRxnName.SelectedValueChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim k As Integer
        Try
            RxnName = cmb.SelectedItem
            For k = 1 To KinProc.RxnCfg.Count
                If KinProc.RxnCfg.Item(k).Name = RxnName Then
                    iRxn = CInt(k)
                End If
            Next
            isInitialising = True
            InitialiseControls()
            isInitialising = False
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the check box state to the reaction, then regenerates and shows the stoichiometry
    ''' text.
    ''' </summary>
    Private Sub chkReversible_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReversible.CheckedChanged
        If isInitialising Then Exit Sub
        Try
            Dim r As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)

            'Check whether checkbox is blank or checked
            If chkReversible.Checked Then
                r.Reversible = True
            Else
                r.Reversible = False
            End If

            'Construct the new stoichiometry and save it
            r.ConstructStoich()

            InitialiseTxtStoichiometry()
            StoicChanged = True
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Any cell value change in the reactants table rebuilds the whole Reactants collection, not
    ''' just the changed cell.
    ''' </summary>
    Private Sub TableReactants_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableReactants.ColumnChanged
        If isInitialising Then Exit Sub
        UpdateReactants()
        StoicChanged = True
    End Sub

    Private Sub TableReactants_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableReactants.RowChanged
        If isInitialising Then Exit Sub
        'Some cells have changed
        Try
            ' Only additions are handled here; cell edits already arrive through ColumnChanged and
            ' deletions through RowDeleted.
            Select Case e.Action
                Case DataRowAction.Add
                    UpdateReactants(e.Row, True)
                    StoicChanged = True
                Case Else
            End Select
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Checks typed text against the column type as the user types. Text that cannot be parsed is
    ''' refused with a message and the cell edit is cancelled.
    ''' </summary>
    Private Sub grdReactants_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdReactants.CellChange
        If CheckDataTypeForCell(e) = False Then
            ABMDlgMsgBox(e.Cell.Column.Header.Caption & " must be specified as a number")
            e.Cell.CancelUpdate()
            Exit Sub
        Else
            e.Cell.Appearance.ForeColor = SystemColors.WindowText
        End If
    End Sub
    ''' <summary>
    ''' Returns True for empty text, for drop-down columns and for column types other than Int32,
    ''' Single and Double. Otherwise it returns the result of TryParse with the current culture.
    ''' Example: "1.5" in the Double coefficient column passes, but "abc" fails.
    ''' </summary>
    Private Function CheckDataTypeForCell(ByVal e As CellEventArgs) As Boolean
        Dim bSucess As Boolean = True
        Dim lArgIntOutPara As Integer
        Dim fArgIntOutPara As Single, dArgIntOutPara As Double
        Dim text As String = String.Empty

        Try
            Dim columnInfo As ARMGridColInfo = DirectCast(e.Cell.Column.Tag, ARMGridColInfo)
            text = e.Cell.Text

            If text.Length > 0 AndAlso e.Cell.Column.Style <> ColumnStyle.DropDownList Then
                Select Case Type.GetTypeCode(e.Cell.Column.DataType)
                    Case TypeCode.Int32
                        bSucess = Int32.TryParse(text, lArgIntOutPara)
                    Case TypeCode.Single
                        bSucess = [Single].TryParse(text, fArgIntOutPara)
                    Case TypeCode.Double
                        bSucess = Double.TryParse(text, dArgIntOutPara)
                    Case Else
                End Select
            End If

            ' If an exception is caught below, nothing is assigned, so the function returns False.
            CheckDataTypeForCell = bSucess
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Function
    Private Sub grdReactants_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdReactants.KeyDown
        ' Detect pressing the ENTER key. This will commit the value as 
        ' Ultragrid requires an UpdateData when using methods 
        ' other than EndEdit.
        If e.KeyCode = Keys.Return Then
            grdReactants.UpdateData()
        End If
    End Sub
    ''' <summary>
    ''' Column index 1 is Coefficient. An empty value or one equal to zero, such as "0" or "0.00",
    ''' cancels the update, and the cell keeps its previous value.
    ''' </summary>
    Private Sub grdReactants_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles grdReactants.BeforeCellUpdate
        Try
            Select Case e.Cell.Column.Index
                Case 1
                    If String.IsNullOrEmpty(e.Cell.Text) OrElse CDbl(e.Cell.Text) = 0 Then
                        Throw New BatchSepNotNumberException("Non-zero stoichiometric coefficient must be specified.")
                    End If
            End Select
        Catch ex As BatchSepNotNumberException
            e.Cell.CancelUpdate()
            e.Cancel = True
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the reaction's reactants from scratch using every live table row that has both a
    ''' component and a coefficient. A half-filled row, such as a new row with only a component
    ''' chosen, is left out until it is completed.
    ''' </summary>
    Private Sub UpdateReactants(Optional ByVal theNewRow As DataRow = Nothing, Optional ByVal InAddRow As Boolean = False)
        Dim Component As String
        Dim Coefficient As Double
        Dim k As Integer
        Try
            'USE TO GET DATA OUT OF GRID
            Dim ReacObj As KINPROCLib.VarColl = New KINPROCLib.VarColl
            Dim Rxn As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)
            'Loop thru' table and add each row to the reactants collection
            'Enforce that component must be specified
            For k = 0 To TableReactants.Rows.Count - 1
                Dim DR As DataRow = TableReactants.Rows(k)
                If DR.RowState <> DataRowState.Deleted Then
                    'Check that no reactants are DBNull.Value
                    If Not CBool(DR("Coefficient") Is System.DBNull.Value) And Not CBool(DR("Component") Is System.DBNull.Value) Then
                        Component = CStr(DR("Component"))
                        Coefficient = CDbl(DR("Coefficient"))
                        ReacObj.AddVar(Component, Coefficient)
                    End If
                End If
            Next

            ' The old collection is emptied before the new one replaces it, and ConstructStoich
            ' then regenerates the stoichiometry string from the new lists.
            Rxn.Reactants.RemoveAll()
            Rxn.Reactants = ReacObj
            Rxn.ConstructStoich()

            InitialiseTxtStoichiometry()
            ' A changed set of reactants changes which components the products drop-down may
            ' offer.
            SetProductComboList()
        Catch ex As InvalidCastException
            ABMDlgMsgBox("Coefficient must be a number")
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Any cell value change in the products table rebuilds the whole Products collection.
    ''' </summary>
    Private Sub TableProducts_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableProducts.ColumnChanged
        If isInitialising Then Exit Sub
        UpdateProducts()
        StoicChanged = True
    End Sub

    Private Sub TableProducts_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableProducts.RowChanged
        If isInitialising Then Exit Sub
        'Some cells have changed
        Try
            Select Case e.Action
                Case DataRowAction.Add
                    UpdateProducts()
                    StoicChanged = True
                Case Else
            End Select
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Products counterpart of UpdateReactants, with the same skipping of half-filled rows;
    ''' afterwards it refreshes the stoichiometry text and the reactants drop-down.
    ''' </summary>
    Private Sub UpdateProducts()

        Dim Component As String
        Dim Coefficient As Double
        Dim k As Integer
        Try
            'SAVE PRODUCTS IN GRID TO CFG COLLECTION
            'USE TO GET DATA OUT OF GRID
            Dim ProdObj As KINPROCLib.VarColl = New KINPROCLib.VarColl
            Dim Rxn As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)

            'Construct Products From the Grid
            'Loop thru' table and add each row to the products collection
            'Enforce that component must be specified
            For k = 0 To TableProducts.Rows.Count - 1
                Dim DR As DataRow = TableProducts.Rows(k)
                If DR.RowState <> DataRowState.Deleted Then
                    'Check that no products are DBNull.Value
                    If Not CBool(DR("Coefficient") Is System.DBNull.Value) And Not CBool(DR("Component") Is System.DBNull.Value) Then
                        Component = CStr(DR("Component"))
                        Coefficient = CDbl(DR("Coefficient"))
                        ProdObj.AddVar(Component, Coefficient)
                    End If
                End If
            Next
            Rxn.Products.RemoveAll()
            Rxn.Products = ProdObj

            'Construct the new stoichiometry and save it
            Rxn.ConstructStoich()
            InitialiseTxtStoichiometry()
            SetReactantComboList()
        Catch ex As InvalidCastException
            ABMDlgMsgBox("Coefficient must be a number")
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' DeleteSelectedRows raises TableReactants_RowDeleted, which writes the shrunken list to the
    ''' reaction. AcceptChanges then removes the deleted rows from the table itself.
    ''' </summary>
    Private Sub CmdRemoveReactant_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveReactant.Click

        Try
            If grdReactants.Selected.Rows.Count > 0 Then
                grdReactants.DeleteSelectedRows()
                TableReactants.AcceptChanges()
                StoicChanged = True
            Else
                ABMDlgMsgBox("Please select a row or column to remove")
            End If
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    Private Sub CmdRemoveProduct_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveProduct.Click
        Try
            If grdProducts.Selected.Rows.Count > 0 Then
                grdProducts.DeleteSelectedRows()
                TableProducts.AcceptChanges()
                StoicChanged = True
            Else
                ABMDlgMsgBox("Please select a row or column to remove")
            End If
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other table handlers, this one has no isInitialising check, so any row deletion
    ''' is pushed to the reaction.
    ''' </summary>
    Private Sub TableReactants_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableReactants.RowDeleted
        UpdateReactants()
        StoicChanged = True
    End Sub

    Private Sub TableProducts_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles TableProducts.RowDeleted
        UpdateProducts()
        StoicChanged = True
    End Sub
    ''' <summary>
    ''' The OK button checks for a name and at least one reactant and one product, reading the
    ''' counts from the reaction object rather than the grids. It then copies the reactions back to
    ''' TableRxnCfg and closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Exception for no reaction name
        If RxnName = "" Then
            ABMDlgMsgBox("Reaction name must be specified")
            Exit Sub
        End If

        'Exit Sub for no reactants(no products)
        If KinProc.RxnCfg(iRxn).Reactants.Count = 0 Or KinProc.RxnCfg(iRxn).Products.Count = 0 Then
            ABMDlgMsgBox("At least one reactant and one product must be specified")
            Exit Sub
        End If

        UpdateDataOnStoicForm()
        ' Raising bCancel around Close makes FormClosing skip a second check and write-back; it is
        ' reset in case the close does not complete.
        bCancel = True
        Me.Close()
        bCancel = False

    End Sub
    ''' <summary>
    ''' Cancel only skips the write-back to TableRxnCfg. Edits that the handlers have already made
    ''' to the reaction in KinProc are not undone here.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If MsgBox("Data entered will be lost. Are you sure you want to cancel?", MsgBoxStyle.OkCancel, "Northwind Batch Modeler") = MsgBoxResult.Ok Then
            bCancel = True
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Handles closes that do not come through OK or Cancel, such as the title-bar button. It shows
    ''' the same messages as OK, but because Cancel is left False the form still closes.
    ''' </summary>
    Private Sub frmEditStoic_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) _
               Handles Me.FormClosing
        If bCancel Then
            Exit Sub
        Else
            'Exception for no reaction name
            If RxnName = "" Then
                ABMDlgMsgBox("Reaction name must be specified")
                e.Cancel = False
                Exit Sub
            End If

            'Exit Sub for no reactants(no products)
            If KinProc.RxnCfg(iRxn).Reactants.Count = 0 Or KinProc.RxnCfg(iRxn).Products.Count = 0 Then
                ABMDlgMsgBox("At least one reactant and one product must be specified")
                e.Cancel = False
                Exit Sub
            End If
            UpdateDataOnStoicForm()
        End If

    End Sub
    ''' <summary>
    ''' Copies the whole reaction list into TableRxnCfg through KinProcUtil. While it does, the
    ''' invoking form's isInitialising flag is raised so that form's own handlers ignore the table
    ''' changes.
    ''' </summary>
    Private Sub UpdateDataOnStoicForm()


        Dim o_KinProcUtil As New KinProcUtil

        Try
            InvokingForm.isInitialising = True
            o_KinProcUtil.UpdateDataTableFromRxnCfg(TableRxnCfg, KinProc.RxnCfg)

            ' Only real edits mark the invoking form's model as out of date; opening and closing
            ' without changes leaves it as it was.
            If StoicChanged = True Then
                InvokingForm.IsACMUpToDate = False
            End If

            InvokingForm.isInitialising = False
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Enter runs the duplicate-name check at once without leaving the box; Escape clears the name.
    ''' </summary>
    Private Sub txtrxnname_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRxnName.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
                Dim Cancel As Boolean
                txtrxnname_Validating(txtRxnName, New System.ComponentModel.CancelEventArgs(Cancel))
                txtRxnName.SelectionStart = 0
            Case System.Windows.Forms.Keys.Escape
                txtRxnName.Text = ""
                txtRxnName.SelectionStart = 0
        End Select
    End Sub
    ''' <summary>
    ''' Turns the Enter and Escape characters, codes 13 and 27, into a handled null character so
    ''' they are not inserted into the text; KeyDown has already acted on them.
    ''' </summary>
    Private Sub txtrxnname_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRxnName.KeyPress
        Dim KeyAscii As Short = Strings.Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return OrElse KeyAscii = System.Windows.Forms.Keys.Escape Then KeyAscii = 0
        eventArgs.KeyChar = Strings.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Writes the name to the reaction with every space removed. Example: "Rxn 1" is stored as
    ''' "Rxn1".
    ''' </summary>
    Private Sub txtrxnname_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRxnName.Leave
        Try
            'Get rid of spaces
            KinProc.RxnCfg(iRxn).Name = Replace(txtRxnName.Text, " ", "")
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Strips spaces, then compares the name with every other reaction. Assigning the stripped text
    ''' raises TextChanged, which writes the name to KinProc before the duplicate test runs.
    ''' </summary>
    Private Sub txtrxnname_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRxnName.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim I As Object
        Try
            Cancel = False
            'Get rid of spaces
            txtRxnName.Text = Replace(txtRxnName.Text, " ", "")
            For I = 1 To KinProc.RxnCfg.Count
                ' The edited reaction is skipped, so keeping its own name is not counted as a
                ' duplicate.
                If I <> iRxn Then
                    If KinProc.RxnCfg.Item(I).Name = txtRxnName.Text Then
                        ABMDlgMsgBox("Reaction name: " & txtRxnName.Text & " already exists.")
                        ' Restoring the last accepted name also goes through TextChanged, which
                        ' writes that name back to the reaction.
                        txtRxnName.Text = OldName
                        Cancel = True
                        'Forces the entire text to be selected
                        txtRxnName.SelectionStart = 0
                        txtRxnName.SelectionLength = Len(txtRxnName.Text)
                        txtRxnName.Focus()
                        Exit For
                    End If
                End If
            Next I
            ' Only a name that passed becomes the new fallback.
            If Not Cancel Then OldName = txtRxnName.Text
            eventArgs.Cancel = Cancel
        Catch ex As COMException
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("COM exception: " & Chr(13) & Chr(10) & exMessage)
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Same numeric check as grdReactants_CellChange, applied to the products grid.
    ''' </summary>
    Private Sub grdProducts_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdProducts.CellChange
        If CheckDataTypeForCell(e) = False Then
            ABMDlgMsgBox(e.Cell.Column.Header.Caption & " must be specified as a number")
            e.Cell.CancelUpdate()
            Exit Sub
        Else
            e.Cell.Appearance.ForeColor = SystemColors.WindowText
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter commits the pending cell edit to the bound table, which fires the
    ''' ColumnChanged handler.
    ''' </summary>
    Private Sub grdProducts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdProducts.KeyDown
        ' Detect pressing the ENTER key. This will commit the value as 
        ' Ultragrid requires an UpdateData when using methods 
        ' other than EndEdit.
        If e.KeyCode = Keys.Return Then
            grdProducts.UpdateData()
        End If
    End Sub
    ''' <summary>
    ''' Same non-zero coefficient rule as grdReactants_BeforeCellUpdate, for the products grid.
    ''' </summary>
    Private Sub grdProducts_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles grdProducts.BeforeCellUpdate
        Try
            Select Case e.Cell.Column.Index
                Case 1
                    If String.IsNullOrEmpty(e.Cell.Text) OrElse CDbl(e.Cell.Text) = 0 Then
                        Throw New BatchSepNotNumberException("Non-zero stoichiometric coefficient must be specified.")
                    End If
            End Select
        Catch ex As BatchSepNotNumberException
            e.Cell.CancelUpdate()
            e.Cancel = True
        End Try
    End Sub
    ''' <summary>
    ''' A plain click or entering edit mode enables row copy and paste but disables copy with
    ''' headers, which the column-chooser button enables instead.
    ''' </summary>
    Private Sub grdReactants_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReactants.Click, grdReactants.AfterEnterEditMode
        CopyWithHeadersReactantsTSMI.Enabled = False
        CopyReactantsTSMI.Enabled = True
        PasteReactantsTSMI.Enabled = True

    End Sub
    ''' <summary>
    ''' While a cell's drop-down list is open, all copy and paste items are disabled.
    ''' </summary>
    Private Sub grdReactants_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles grdReactants.BeforeCellListDropDown
        CopyWithHeadersReactantsTSMI.Enabled = False
        CopyReactantsTSMI.Enabled = False
        PasteReactantsTSMI.Enabled = False

    End Sub

    ''' <summary>
    ''' The column-chooser button is used to select the whole grid: the chooser is cancelled, every
    ''' row is selected, and copy with headers is enabled while paste is disabled.
    ''' </summary>
    Private Sub grdReactants_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles grdReactants.BeforeColumnChooserDisplayed
        e.Cancel = True
        CopyWithHeadersReactantsTSMI.Enabled = True
        PasteReactantsTSMI.Enabled = False
        SelectEntireGrid(CType(sender, UltraGrid))

    End Sub
    Private Sub CopyWithHeadersReactantsTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyWithHeadersReactantsTSMI.Click
        CopyEntireGrid(grdReactants)
    End Sub
    Private Sub CopyReactantsTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyReactantsTSMI.Click
        CopyGrid(grdReactants)
    End Sub
    Private Sub PasteReactantsTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteReactantsTSMI.Click
        PasteGrid(grdReactants, TableReactants)
    End Sub
    ''' <summary>
    ''' Same as grdReactants_Click, except that this grid reacts to BeforeCellActivate instead of
    ''' AfterEnterEditMode.
    ''' </summary>
    Private Sub grdProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProducts.Click, grdProducts.BeforeCellActivate

        CopywithheadersProductsTSMI.Enabled = False
        CopyProductsTSMI.Enabled = True
        PasteProductsTSMI.Enabled = True
    End Sub
    Private Sub grdProducts_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles grdProducts.BeforeCellListDropDown
        CopywithheadersProductsTSMI.Enabled = False
        CopyProductsTSMI.Enabled = False
        PasteProductsTSMI.Enabled = False
    End Sub
    Private Sub grdProducts_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles grdProducts.BeforeColumnChooserDisplayed
        e.Cancel = True
        CopywithheadersProductsTSMI.Enabled = True
        PasteProductsTSMI.Enabled = False
        SelectEntireGrid(CType(sender, UltraGrid))

    End Sub

    Private Sub CopywithheadersProductsTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopywithheadersProductsTSMI.Click
        CopyEntireGrid(grdProducts)
    End Sub

    Private Sub CopyProductsTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyProductsTSMI.Click
        CopyGrid(grdProducts)
    End Sub

    Private Sub PasteProductsTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteProductsTSMI.Click
        PasteGrid(grdProducts, TableProducts)
    End Sub
    ''' <summary>
    ''' When a paste hits a cell that cannot enter edit mode, or one whose resolved style is not
    ''' plain Edit, such as the drop-down Component column, that cell is skipped. The paste goes on,
    ''' and Cancel suppresses the grid's default error display.
    ''' </summary>
    Private Sub grdGrid_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles grdReactants.Error, grdProducts.Error
        If (e.ErrorType = ErrorType.MultiCellOperation) Then
            If (e.MultiCellOperationErrorInfo.Operation = Infragistics.Win.UltraWinGrid.MultiCellOperation.Paste) Then
                If (e.MultiCellOperationErrorInfo.ErrorCell IsNot Nothing) Then
                    If (e.MultiCellOperationErrorInfo.ErrorCell.CanEnterEditMode = False) Then
                        e.MultiCellOperationErrorInfo.Action = MultiCellOperationErrorInfo.ErrorAction.SkipCell
                    End If
                End If

                If (e.MultiCellOperationErrorInfo.ErrorCell IsNot Nothing) Then
                    If (e.MultiCellOperationErrorInfo.ErrorCell.StyleResolved <> ColumnStyle.Edit) Then
                        e.MultiCellOperationErrorInfo.Action = MultiCellOperationErrorInfo.ErrorAction.SkipCell
                    End If
                End If
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects every row in the grid's root collection.
    ''' </summary>
    Private Sub SelectEntireGrid(ByVal grd As UltraGrid)
        Dim rowEnumerator As RowEnumerator = grd.Rows.GetEnumerator()
        While rowEnumerator.MoveNext()
            Dim row As UltraGridRow = rowEnumerator.Current

            row.Selected = True
        End While
    End Sub
    ''' <summary>
    ''' Copies with headers by switching the grid's multi-cell setting for the duration of one Copy
    ''' and then restoring the previous setting.
    ''' </summary>
    Private Sub CopyEntireGrid(ByVal grd As UltraGrid)
        Dim operations As AllowMultiCellOperation = grd.DisplayLayout.Override.AllowMultiCellOperations
        grd.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.CopyWithHeaders

        grd.PerformAction(UltraGridAction.Copy)

        grd.DisplayLayout.Override.AllowMultiCellOperations = operations

    End Sub

    ''' <summary>
    ''' When whole columns are selected, every cell of those columns in every row is selected first,
    ''' so the Copy takes whole columns; otherwise the current selection is copied as it is.
    ''' </summary>
    Private Sub CopyGrid(ByVal grd As UltraGrid)
        Try
            With grd
                If .Selected.Columns.Count > 0 Then
                    Dim row As UltraGridRow
                    Dim cEnumerator As ColumnHeaderEnumerator
                    Dim currentColumnIndex As Integer

                    Dim rowEnumerator As RowEnumerator = CType(grd.Rows.GetEnumerator, RowEnumerator)

                    While rowEnumerator.MoveNext()
                        row = rowEnumerator.Current

                        cEnumerator = .Selected.Columns.GetEnumerator()

                        While cEnumerator.MoveNext()
                            currentColumnIndex = CType(cEnumerator.Current, ColumnHeader).Column.Index

                            row.Cells(currentColumnIndex).Selected = True
                        End While
                    End While
                End If

                .PerformAction(UltraGridAction.Copy)
            End With
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Pastes tab-separated clipboard text at one of three anchors, checked in this order: selected
    ''' columns, selected rows, or the active cell. Before the grid's own Paste runs,
    ''' PastePerformance checks the column fit and the drop-down values, and adds rows if needed.
    ''' </summary>
    Private Sub PasteGrid(ByVal grd As UltraGrid, ByVal dtBindTable As DataTable)
        ' To contain the row count of the selected area in grid.
        Dim gridRowCount As Integer = 0
        ' To store the text retrieved from clipboard.
        Dim pasteText As String

        Dim rowsStrArr As String()
        Dim gridrows As Integer
        Dim gridcols As Integer
        Dim selcol As Integer

        Try
            ' Read the text from clipboard and remove the last carriage return.
            pasteText = Clipboard.GetText(TextDataFormat.Text)
            ' A blank clipboard, or one holding only whitespace, pastes nothing.
            If pasteText.Trim = String.Empty Then Exit Sub
            ' Only one trailing line break is dropped. Example: "A<TAB>1<CR><LF>B<TAB>2<CR><LF>"
            ' fails the first test, because it ends in LF, and loses its final CR LF in the
            ' second, leaving two rows.
            If pasteText.EndsWith(vbCr) Then
                pasteText = pasteText.Substring(0, pasteText.LastIndexOf(vbCr))
            End If
            If pasteText.EndsWith(vbCrLf) Then
                pasteText = pasteText.Substring(0, pasteText.LastIndexOf(vbCrLf))
            End If
            ' Splitting on CR alone leaves the LF at the start of each later row;
            ' CheckCellValidation trims it away before comparing cell text.
            rowsStrArr = pasteText.Split(ControlChars.Cr)

            gridrows = rowsStrArr.Length

            ' Get the row count of copied data.
            If gridrows > 0 Then
                ' Get each column count by split the tab by TAB char.
                gridcols = (rowsStrArr(0).Trim(ControlChars.Tab).Split(ControlChars.Tab)).Length

                With grd
                    ' Paste the values at the selected cell.
                    If .Selected.Columns.Count > 0 Then
                        ' Add a new row if the row count is zero.
                        If .Rows.Count = 0 Then
                            Dim row As DataRow = dtBindTable.NewRow

                            dtBindTable.Rows.Add(row)

                            grd.Rows(0).Activate()
                        End If

                        ' With columns selected, the paste starts at row 0 of the first selected
                        ' column, and every grid row counts as available.
                        selcol = .Selected.Columns(0).Column.Index

                        ' Get the row count in grid.
                        gridRowCount = .Rows.Count

                        If .Rows.Count > 0 Then
                            .Rows(0).Cells(selcol).Activate()

                            If PastePerformance(grd, dtBindTable, gridRowCount, selcol, gridrows, gridcols, rowsStrArr) Then
                                .PerformAction(UltraGridAction.Paste)
                            End If
                        End If
                    ElseIf .Selected.Rows.Count > 0 Then
                        ' When the selected row is the fixed add row, a blank data row is added
                        ' and the selection moves to the row at Count minus 2. The last row is
                        ' then left out of the count of rows available from the anchor.
                        If .Selected.Rows(0).IsAddRow Then
                            Dim row As DataRow = dtBindTable.NewRow

                            dtBindTable.Rows.Add(row)
                            .Selected.Rows.Clear()
                            .Rows(.Rows.Count - 2).Selected = True

                            gridRowCount = .Rows.Count - 1 - .Selected.Rows(0).Index
                        Else
                            ' Rows available from the selected row down. Example: 5 rows with row
                            ' 2 selected gives 3.
                            gridRowCount = .Rows.Count - .Selected.Rows(0).Index
                        End If

                        ' Row pastes always start at the first column.
                        selcol = 0

                        If PastePerformance(grd, dtBindTable, gridRowCount, selcol, gridrows, gridcols, rowsStrArr) Then
                            .PerformAction(UltraGridAction.Paste)
                        End If
                    ElseIf Not .ActiveCell Is Nothing Then
                        selcol = .ActiveCell.Column.Index
                        gridRowCount = .Rows.Count - .ActiveCell.Row.Index

                        If PastePerformance(grd, dtBindTable, gridRowCount, selcol, gridrows, gridcols, rowsStrArr) Then
                            .PerformAction(UltraGridAction.Paste)
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the pasted columns fit the editable columns from the anchor onward
    ''' and every value meant for a drop-down column is one of its items. The second check also adds
    ''' any rows the paste needs.
    ''' </summary>
    Private Function PastePerformance(ByVal grd As UltraGrid, ByVal dtBindTable As DataTable, ByVal iGridRowCount As Integer, ByVal iSelectedColIndex As Integer, ByVal iCopyRowsCount As Integer, ByVal iCopyColsCount As Integer, ByVal dataRow As String()) As Boolean
        Dim bResult As Boolean
        ' To store the ValueList collection of grid.
        Dim valueList As New ArrayList

        ' Check the validation of the matched valueList.
        If CheckAndGetCellObject(grd, valueList, iCopyColsCount, iSelectedColIndex) = False Then
            bResult = False
        ElseIf Not CheckCellValidation(grd, dtBindTable, valueList, iGridRowCount, iCopyRowsCount, iCopyColsCount, dataRow) Then
            bResult = False
        Else
            bResult = True
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Walks the band's columns in order from the anchor column and collects the ValueList of each
    ''' visible, editable column, or Nothing where there is none, until iTempColCount columns are
    ''' collected. Example: two pasted columns anchored at Coefficient, the last column, leave one
    ''' column short and are refused.
    ''' </summary>
    Private Function CheckAndGetCellObject(ByVal grd As UltraGrid, ByRef arrValueList As ArrayList, ByVal iTempColCount As Integer, ByVal iSelectedColIndex As Integer) As Boolean
        Try
            With grd
                ' Add the ValueList to an array collection.
                Dim column As UltraGridColumn
                Dim cEnumerator As ColumnEnumerator = .DisplayLayout.Bands(0).Columns.GetEnumerator()

                While cEnumerator.MoveNext()
                    column = cEnumerator.Current

                    If iTempColCount <= 0 Then Exit While

                    If column.Index >= iSelectedColIndex AndAlso column.Hidden = False AndAlso column.CellActivation = Activation.AllowEdit Then
                        arrValueList.Add(.DisplayLayout.Bands(0).Columns(column.Index).ValueList)
                        iTempColCount -= 1
                    End If
                End While
            End With

            ' Any shortfall means the pasted block is wider than the editable columns to the right
            ' of the anchor.
            If iTempColCount <> 0 Then
                MessageBox.Show("The matching format is incorrect")
                CheckAndGetCellObject = False
            Else
                CheckAndGetCellObject = True
            End If
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)

        End Try
    End Function
    ''' <summary>
    ''' For each pasted row, checks each cell bound for a drop-down column against that list's
    ''' display texts, ignoring surrounding spaces; cells for columns without a list, such as
    ''' Coefficient, are not checked here. It then adds blank rows so the paste fits.
    ''' </summary>
    Private Function CheckCellValidation(ByVal grd As UltraGrid, ByVal dtBindTable As DataTable, ByRef arrValueList As ArrayList, ByVal iGridRowCount As Integer, ByVal iCopyRowsCount As Integer, ByVal iCopyColsCount As Integer, ByVal dataRow As String()) As Boolean
        Dim curStr As String()
        Try
            ' According to the array generate the datasource of grid.
            For Each loopStrRow As String In dataRow
                ' Split the row text by TAB char.
                ' Get the text (tab char split) array of row content.
                curStr = loopStrRow.Trim(ControlChars.Tab).Split(ControlChars.Tab)

                Dim valueList As ValueList
                Dim textStr As String
                Dim bContent As Boolean

                ' The check runs only when exactly one list entry was collected per pasted column,
                ' so cell i lines up with list entry i.
                If arrValueList.Count > 0 AndAlso arrValueList.Count = iCopyColsCount Then
                    Dim i As Integer

                    ' Check whether the cell is validate.
                    For i = 0 To arrValueList.Count - 1
                        valueList = CType(arrValueList(i), ValueList)

                        bContent = False

                        If valueList IsNot Nothing Then
                            ' Get the current cell text content.
                            textStr = curStr(i).Trim

                            ' Loop the all child items of valueList.
                            ' If exist the same value of item and cell text content,
                            ' then change the bContent to True and break the loop.
                            For Each vItem As ValueListItem In valueList.ValueListItems.All
                                ' A match on display text is enough. Example: pasting "B" into
                                ' Component passes only when B is currently offered, that is, when
                                ' B is not already used on the other side.
                                If vItem.DisplayText.Trim = textStr Then
                                    bContent = True
                                    Exit For
                                End If
                            Next

                            ' If the bContent is False the output the message tip and jump out the code.
                            If Not bContent Then
                                MessageBox.Show("One or more of the pasted values are not valid")
                                Return False
                            End If
                        End If
                    Next i
                End If
            Next loopStrRow

            ' Add new rows if the row count of copied is greater than 
            ' the row count of grid.
            If iGridRowCount < iCopyRowsCount Then
                Dim i As Integer

                For i = 1 To iCopyRowsCount - iGridRowCount
                    Dim row As DataRow = dtBindTable.NewRow

                    dtBindTable.Rows.Add(row)
                Next i
            End If

            Return True
        Catch ex As Exception
            Dim exMessage As String = ex.Message & Chr(13) & Chr(10) & ex.Source & Chr(13) & Chr(10) & ex.StackTrace
            ABMDlgMsgBox("Unhandled exception: " & Chr(13) & Chr(10) & exMessage)
        End Try
    End Function

End Class
