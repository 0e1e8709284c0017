' Builds and maintains an editable grid that summarises the rate-law parameters of every reaction
' in the KinProc model. InitialisegrdKineticSummary copies each reaction in KinProc.RxnCfg into
' one row of a string-typed DataTable, fills named drop-down value lists on the grid layout, binds
' the table and sets captions, widths and editors. InitializeRow then locks or unlocks each row's
' Arrhenius cells according to its reaction class. When a cell is edited, the table's
' ColumnChanged handler converts the text back to a number and writes it to the KinProc reaction
' and to the matching RxnParam in ControlContext. The shared isInitialising flag turns that
' write-back off, and table row order must match the 1-based RxnCfg order, because rows are mapped
' to reactions by position.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Imports SourceGrid2
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Documents.Excel

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports KINPROCLib      ' imported to get the enumerations
Imports RxnXML.RxnXML

Partial Friend Class ctlReactionModel
    Inherits ATNodeControl

#Region "KinProc variables"

    ' declare a KinProc object, to be used across the UI control

#End Region

#Region "Kinetic Summary Grid Variables"

#End Region

#Region "Reaction Model variables"
#End Region

#Region "Kinetic Summary grid initialisation procedures"

    ''' <summary>
    ''' Rebuilds the summary from scratch on each call: a new table, cleared value lists and a new
    ''' data binding. Any exception is only shown in a message box, so a failure partway leaves the
    ''' grid partly configured.
    ''' </summary>
    Private Sub InitialisegrdKineticSummary()

        ' sets up data in the summary grid for the reaction model

        Dim i As Integer
        Dim NumberOfReactions As Integer

        Dim CurrentRxn As KINPROCLib.Rxn = Nothing

        ' A fresh table replaces the old one. Because TableKineticSummary is bound with Handles,
        ' assigning the new instance moves the ColumnChanged handler to it.
        TableKineticSummary = Nothing
        TableKineticSummary = New DataTable()

        ' With zero reactions the row loop does nothing and the energy and temperature unit lists
        ' below are never filled.
        NumberOfReactions = KinProc.RxnCfg.Count

        ' Every column is a String, numbers included. Numeric cells hold formatted text, and
        ' ColumnChanged has to convert that text back to Double.
        Dim ColumnName As DataColumn = New DataColumn("Name", GetType(String))
        Dim ColumnClass As DataColumn = New DataColumn("Reaction class", GetType(String))
        Dim ColumnPhase As DataColumn = New DataColumn("Reaction phase", GetType(String))
        Dim ColumnCBasis As DataColumn = New DataColumn("Conc. basis", GetType(String))
        Dim ColumnAr As DataColumn = New DataColumn("Ar", GetType(String))
        Dim Columnn As DataColumn = New DataColumn("n", GetType(String))
        Dim ColumnE As DataColumn = New DataColumn("E", GetType(String))
        Dim ColumnEUnits As DataColumn = New DataColumn("E units", GetType(String))
        Dim ColumnTo As DataColumn = New DataColumn("To", GetType(String))
        Dim ColumnToUnits As DataColumn = New DataColumn("To units", GetType(String))
        Dim ColumnRateUnits As DataColumn = New DataColumn("Rate units", GetType(String))

        Dim vl As ValueList, vX As ValueListItem
        Dim s As String

        Dim TableRow As DataRow

        Try

            ' build the summary table
            ' this table is the datasource for the grid

            TableKineticSummary.Columns.Add(ColumnName)
            ' The order of these Add calls sets the grid's column order, so "Rate units" shows
            ' before "Ar" even though it is declared last.
            TableKineticSummary.Columns.Add(ColumnClass)
            TableKineticSummary.Columns.Add(ColumnPhase)
            TableKineticSummary.Columns.Add(ColumnCBasis)
            TableKineticSummary.Columns.Add(ColumnRateUnits)
            TableKineticSummary.Columns.Add(ColumnAr)
            TableKineticSummary.Columns.Add(Columnn)
            TableKineticSummary.Columns.Add(ColumnE)
            TableKineticSummary.Columns.Add(ColumnEUnits)
            TableKineticSummary.Columns.Add(ColumnTo)
            TableKineticSummary.Columns.Add(ColumnToUnits)

            ' add one row per reaction
            For i = 1 To NumberOfReactions

                ' obtain pointer to this reaction's corresponding CurrentRxn object
                CurrentRxn = KinProc.RxnCfg(i)

                ' Next, load current reaction info into summary table and activate cells in this row
                TableRow = TableKineticSummary.NewRow

                ' Populate the new row of data with values having to do with the new reaction
                TableRow("Name") = CurrentRxn.Name
                ' Class and phase are stored as text and must match items in the "Classes" and
                ' "ValidPhases" lists for the drop-downs to show them.
                TableRow("Reaction class") = CurrentRxn.Class
                TableRow("Reaction phase") = CurrentRxn.Phase
                TableRow("Conc. basis") = CurrentRxn.CBasis.Name


                ' reaction rates in volume or weight units
                If CurrentRxn.RBasis.Name = "Reac-Vol" Then
                    ' Only a rate basis named exactly "Reac-Vol" takes the volume-based unit.
                    ' Every other basis shows the catalyst-weight unit.
                    TableRow("Rate units") = CurrentRxn.RateUnitVol
                Else
                    TableRow("Rate units") = CurrentRxn.RateUnitCatWt
                End If


                ' The numeric kinetic variables go through Utilities.FormatValue into text. The
                ' unit strings for E and To are copied as they are.
                TableRow("Ar") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Pre_exp").Value)
                TableRow("n") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Temp_exp").Value)
                TableRow("E") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Act_Energy").Value)
                TableRow("E units") = CurrentRxn.NDRxn.Var("Act_Energy").Unit
                TableRow("To") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Tref").Value)
                TableRow("To units") = CurrentRxn.NDRxn.Var("Tref").Unit

                ' insert new row into summary grid
                TableKineticSummary.Rows.Add(TableRow)
            Next i

            ' accept changes in table TableKineticSummary
            TableKineticSummary.AcceptChanges()

            ' set up combo boxes for centre grid
            Dim vlEUnits As Infragistics.Win.ValueList = Nothing
            ' These lists start as Nothing. With no reactions, the energy and temperature lists
            ' stay Nothing, and their columns later get no value list.
            Dim vlTUnits As Infragistics.Win.ValueList = Nothing
            Dim vlClasses As Infragistics.Win.ValueList = Nothing
            Dim vlCBasis As Infragistics.Win.ValueList = Nothing
            Dim vlRVolUnits As Infragistics.Win.ValueList = Nothing
            Dim vlRWtUnits As Infragistics.Win.ValueList = Nothing
            Dim vlPhases As Infragistics.Win.ValueList = Nothing

            ' only deal with one reaction, and only use this result for data types etc.
            If NumberOfReactions > 0 AndAlso CurrentRxn.Name.Trim().Length > 0 Then

                ' After the loop, CurrentRxn is the last reaction, and its unit choices stand in
                ' for every row. AndAlso keeps CurrentRxn.Name from being read when there are no
                ' reactions and CurrentRxn is still Nothing.
                Dim tmpVarName As String

                ' cmbEUnits for Activation energy of the reaction
                tmpVarName = "RxnParam(""" + CurrentRxn.Name + """).Act_Energy"
                ' For a reaction named R1, the path resolved is RxnParam("R1").Act_Energy. The
                ' result is an Object, and ValidValues("units") below is late bound, which depends
                ' on Option Strict Off.
                Dim PropInfo As Object = ControlContext.Resolve(tmpVarName)

                ' initialise the combo boxes with the proper sets of data
                If Not Me.grdKineticSummary.DisplayLayout.ValueLists.Exists("EUnits") Then
                    ' The Exists/Add/Item pattern reuses a list of the same key that an earlier
                    ' call created, instead of adding another.
                    vlEUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Add("EUnits")
                Else
                    vlEUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Item("EUnits")
                End If

                ' Clearing first means a rerun replaces the unit entries instead of adding them a
                ' second time.
                vlEUnits.ValueListItems.Clear()

                ' add units of Energy to the the combo box
                For Each s In PropInfo.ValidValues("units")
                    vX = vlEUnits.ValueListItems.Add(s)
                Next

                ' cmbTUnits for reference temperature of the reaction
                tmpVarName = "RxnParam(""" + CurrentRxn.Name + """).Tref"
                PropInfo = ControlContext.Resolve(tmpVarName)

                ' initialise the combo boxes with the proper sets of data
                If Not Me.grdKineticSummary.DisplayLayout.ValueLists.Exists("TUnits") Then
                    vlTUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Add("TUnits")
                Else
                    vlTUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Item("TUnits")
                End If

                vlTUnits.ValueListItems.Clear()

                ' add units of temperature to the the combo box
                For Each s In PropInfo.ValidValues("units")
                    vX = vlTUnits.ValueListItems.Add(s)
                Next

            End If

            ' ************************************************

            If Not Me.grdKineticSummary.DisplayLayout.ValueLists.Exists("Classes") Then
                ' Reaction classes come from a fixed set of four strings, not from KinProc.
                ' "Custom" is the value InitializeRow tests for.
                vlClasses = Me.grdKineticSummary.DisplayLayout.ValueLists.Add("Classes")
            Else
                vlClasses = Me.grdKineticSummary.DisplayLayout.ValueLists.Item("Classes")
            End If


            vlClasses.ValueListItems.Clear()
            ' add Classes to the the combo box
            vX = vlClasses.ValueListItems.Add("PowerLaw")
            vX = vlClasses.ValueListItems.Add("LHHW")
            vX = vlClasses.ValueListItems.Add("Equil")
            vX = vlClasses.ValueListItems.Add("Custom")


            If Not Me.grdKineticSummary.DisplayLayout.ValueLists.Exists("CBasis") Then
                vlCBasis = Me.grdKineticSummary.DisplayLayout.ValueLists.Add("CBasis")
            Else
                vlCBasis = Me.grdKineticSummary.DisplayLayout.ValueLists.Item("CBasis")
            End If

            vlCBasis.ValueListItems.Clear()

            Dim C As Integer, index As Integer
            ' ValidCBasis is indexed from 1 to Count, like RxnCfg.
            C = KinProc.ValidCBasis.Count
            For index = 1 To C

                s = KinProc.ValidCBasis.Item(index)

                ' do not include Fugacity or Activity
                If (s <> "Fugacity") And (s <> "Activity") Then
                    ' Only bases other than "Fugacity" and "Activity" are offered in the
                    ' drop-down.
                    vX = vlCBasis.ValueListItems.Add(s)
                End If

            Next index


            ' Rate Units list
            If Not Me.grdKineticSummary.DisplayLayout.ValueLists.Exists("RVolUnits") Then
                ' Volume-based rate units come straight from KinProc.ValidRateUnitVol, in its
                ' 1-based order.
                vlRVolUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Add("RVolUnits")
            Else
                vlRVolUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Item("RVolUnits")
            End If

            vlRVolUnits.ValueListItems.Clear()
            Dim JJ As Integer
            Dim II As Integer
            II = KinProc.ValidRateUnitVol.Count
            For JJ = 1 To II

                vX = vlRVolUnits.ValueListItems.Add(KinProc.ValidRateUnitVol.Item(JJ))

            Next JJ

            ' Catalyst-weight rate units are collected the same way, from ValidRateUnitCatWt.
            If Not Me.grdKineticSummary.DisplayLayout.ValueLists.Exists("RWtUnits") Then
                vlRWtUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Add("RWtUnits")
            Else
                vlRWtUnits = Me.grdKineticSummary.DisplayLayout.ValueLists.Item("RWtUnits")
            End If

            vlRWtUnits.ValueListItems.Clear()
            Dim GG As Integer
            Dim HH As Integer
            HH = KinProc.ValidRateUnitCatWt.Count
            For GG = 1 To HH

                vX = vlRWtUnits.ValueListItems.Add(KinProc.ValidRateUnitCatWt.Item(GG))

            Next GG

            Dim sPhases As String
            If Not Me.grdKineticSummary.DisplayLayout.ValueLists.Exists("ValidPhases") Then
                vlPhases = Me.grdKineticSummary.DisplayLayout.ValueLists.Add("ValidPhases")
            Else
                vlPhases = Me.grdKineticSummary.DisplayLayout.ValueLists.Item("ValidPhases")
            End If

            vlPhases.ValueListItems.Clear()
            ' The phase choices copy the items of the CmbPhase control on this form, so that combo
            ' must be filled before this runs. Each item is read as a String.
            For Each sPhases In Me.CmbPhase.Items
                vX = vlPhases.ValueListItems.Add(sPhases)
            Next

            ' set basic properties for the grid
            Me.grdKineticSummary.DataSource = TableKineticSummary         ' set the datasource with the table (acts as a holding variable which is easy to add data to
            ' then dump grid's contents, thereby forcing initialisation of the grid
            ' with the data stored in memory

            ' name the column names of the grid
            ' -Name
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Name").Header.Caption = "Reaction"
            ' The reaction name column is display-only, given control colours and Disabled
            ' activation, because names identify reactions in ControlContext paths such as
            ' RxnParam(name).
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Name").Width = 70
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Name").CellAppearance.BackColor = System.Drawing.SystemColors.Control
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Name").CellAppearance.ForeColor = System.Drawing.SystemColors.ControlText
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Name").CellActivation = Activation.Disabled

            ' -Reaction class
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Reaction class").Header.Caption = "Class"
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Reaction class").Width = 60

            ' -Phase of reaction
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Reaction phase").Header.Caption = "Phase"
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Reaction phase").Width = 50

            ' -Concentration basis
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Conc. basis").Width = 75

            ' - Rate Units
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Rate units").Width = 75

            ' -Arrhenius Pre-exponential factor  (Ar)
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Ar").Width = 60

            ' -Temperature exponent(n)
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("n").Width = 60

            ' -Activation energy(Ea) column
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("E").Width = 60

            ' -Activation energy units (E) column
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("E units").Width = 75


            ' -Reference temperature (T0) column
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("To").Width = 60

            ' -Reference temperature units column
            Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("To units").Width = 50

            ' set up combos for the grid
            ' - Reac Class
            With Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Reaction class")
                ' DropDownList style limits the cell to entries in the attached value list, so
                ' free text cannot be typed into these columns.
                .ValueList = vlClasses
                .Style = ColumnStyle.DropDownList
            End With

            With Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Reaction phase")
                .ValueList = vlPhases
                .Style = ColumnStyle.DropDownList
            End With


            ' - Conc Basis
            With Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Conc. basis")
                .ValueList = vlCBasis
                .Style = ColumnStyle.DropDownList
            End With

            ' - Rate Units
            With Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("Rate units")
                ' The "Rate units" column is bound to the volume unit list for every row.
                .ValueList = vlRVolUnits
                .Style = ColumnStyle.DropDownList
            End With


            ' -EUnits
            With Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("E units")
                ' When there are no reactions, vlEUnits and vlTUnits are still Nothing here, so
                ' these columns get no drop-down entries.
                .ValueList = vlEUnits
                .Style = ColumnStyle.DropDownList
            End With

            ' -TUnits
            With Me.grdKineticSummary.DisplayLayout.Bands(0).Columns("To units")
                .ValueList = vlTUnits
                .Style = ColumnStyle.DropDownList
            End With


        Catch exc As COMException
            ' COM errors from the KinProc library are reported apart from other exceptions.
            ' Neither is rethrown.
            Dim s1 As String = exc.Message & vbCrLf & exc.Source & vbCrLf & exc.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & s1)
        Catch exc As Exception
            Dim s1 As String = exc.Message & vbCrLf & exc.Source & vbCrLf & exc.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s1)
        End Try

    End Sub

    ''' <summary>
    ''' Runs for each row as the grid binds or refreshes it. A "Custom" row gets its six rate-law
    ''' cells (Ar, n, E, E units, To, To units) disabled and greyed. Any other class gets them
    ''' editable with the window colour. Both branches set every cell, so a row whose class changes
    ''' is fully reset. The comparison with "Custom" is late bound on the cell's Object value.
    ''' </summary>
    Private Sub grdKineticSummary_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdKineticSummary.InitializeRow

        If e.Row.Cells("Reaction class").Value = "Custom" Then
            e.Row.Cells("Ar").Activation = Activation.Disabled
            e.Row.Cells("Ar").Appearance.BackColor = System.Drawing.SystemColors.Control

            e.Row.Cells("n").Activation = Activation.Disabled
            e.Row.Cells("n").Appearance.BackColor = System.Drawing.SystemColors.Control

            e.Row.Cells("E").Activation = Activation.Disabled
            e.Row.Cells("E").Appearance.BackColor = System.Drawing.SystemColors.Control

            e.Row.Cells("E units").Activation = Activation.Disabled
            e.Row.Cells("E units").Appearance.BackColor = System.Drawing.SystemColors.Control

            e.Row.Cells("To").Activation = Activation.Disabled
            e.Row.Cells("To").Appearance.BackColor = System.Drawing.SystemColors.Control

            e.Row.Cells("To units").Activation = Activation.Disabled
            e.Row.Cells("To units").Appearance.BackColor = System.Drawing.SystemColors.Control

        Else    ' a Power law reaction type
            e.Row.Cells("Ar").Activation = Activation.AllowEdit
            e.Row.Cells("Ar").Appearance.BackColor = System.Drawing.SystemColors.Window

            e.Row.Cells("n").Activation = Activation.AllowEdit
            e.Row.Cells("n").Appearance.BackColor = System.Drawing.SystemColors.Window

            e.Row.Cells("E").Activation = Activation.AllowEdit
            e.Row.Cells("E").Appearance.BackColor = System.Drawing.SystemColors.Window

            e.Row.Cells("E units").Activation = Activation.AllowEdit
            e.Row.Cells("E units").Appearance.BackColor = System.Drawing.SystemColors.Window

            e.Row.Cells("To").Activation = Activation.AllowEdit
            e.Row.Cells("To").Appearance.BackColor = System.Drawing.SystemColors.Window

            e.Row.Cells("To units").Activation = Activation.AllowEdit
            e.Row.Cells("To units").Appearance.BackColor = System.Drawing.SystemColors.Window

        End If

    End Sub

    ''' <summary>
    ''' Pushes a single edited value from the table back into the kinetics model, so the KinProc
    ''' reaction and ControlContext's RxnParam hold the same number. It then flags the model for
    ''' reinitialisation and marks it changed.
    ''' </summary>
    Private Sub TableKineticSummary_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles TableKineticSummary.ColumnChanged

        ' procedure called when the summary table is changed
        Dim i As Integer
        Dim CurrentRxn As KINPROCLib.Rxn

        ' Set while values are being written into the table by code, for example the restore in
        ' the InvalidCastException handler below, so those writes are not treated as user edits.
        If isInitialising Then Exit Sub

        Try

            ' obtain the row number in the table that changed
            i = TableKineticSummary.Rows.IndexOf(e.Row) + 1
            ' Table rows are 0-based and RxnCfg is 1-based. Row 0 maps to reaction 1, so the table
            ' must keep the order it was built in.
            CurrentRxn = KinProc.RxnCfg(i)
            ' Only the four numeric columns are written back. Edits to class, phase, basis or unit
            ' columns match no Case, yet still set Reinit and bReactionModelChanged below.
            Select Case e.Column.ColumnName

                ' get new data entered by user

                ' Pre-exponential factor column
                Case "Ar"
                    ' CType converts the cell text to Double. Text like "2.5E+10" gives
                    ' 25000000000, while "abc" throws InvalidCastException before any model value
                    ' changes.
                    CurrentRxn.NDRxn.Var("Pre_exp").Value = CType(e.Row("Ar"), Double)
                    ' The value is mirrored into ControlContext's RxnParam for the same reaction
                    ' name, keeping both models in step.
                    ControlContext.RxnParam(CurrentRxn.Name).Pre_Exp.value = CurrentRxn.NDRxn.Var("Pre_exp").Value
                Case "n"
                    CurrentRxn.NDRxn.Var("Temp_exp").Value = CType(e.Row("n"), Double)
                    ControlContext.RxnParam(CurrentRxn.Name).Temp_exp.value = CurrentRxn.NDRxn.Var("Temp_exp").Value
                Case "E"
                    CurrentRxn.NDRxn.Var("Act_Energy").Value = CType(e.Row("E"), Double)
                    ' The unit is taken from the KinProc variable, so ControlContext reads the
                    ' number in the same unit the row shows under "E units".
                    ControlContext.RxnParam(CurrentRxn.Name).Act_Energy.value(CurrentRxn.NDRxn.Var("Act_Energy").Unit) = CurrentRxn.NDRxn.Var("Act_Energy").Value
                Case "To"
                    CurrentRxn.NDRxn.Var("Tref").Value = CType(e.Row("To"), Double)
                    ' The reference temperature is mirrored the same way, qualified by the KinProc
                    ' Tref unit.
                    ControlContext.RxnParam(CurrentRxn.Name).Tref.value(CurrentRxn.NDRxn.Var("Tref").Unit) = CurrentRxn.NDRxn.Var("Tref").Value

            End Select

            ' handle reinitialisation of reaction kinetics graph etc
            BSTop.ControlContext.Reinit.value = True

            ' set flags to mark changes to the reaction model
            bReactionModelChanged = True

        Catch ex As System.InvalidCastException
            ' ProposedValue is the rejected text the user typed, shown so they can see what failed
            ' to convert.
            Utils.ABMMsgBox("Validation error" & vbCrLf & "Value " & e.ProposedValue & " is not a number")
            ' Only the edited cell is put back, from the value the kinetics model still holds.
            ' Write-back is suspended while the cell is restored.
            isInitialising = True
            ' The failed conversion happened before any assignment, so the KinProc variable still
            ' holds the previous value, and the cell is restored from it.
            Try
                Select Case e.Column.ColumnName
                    Case "Ar"
                        ' Writing the restored text raises ColumnChanged again. isInitialising
                        ' makes that nested call exit at once.
                        e.Row("Ar") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Pre_exp").Value)
                    Case "n"
                        e.Row("n") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Temp_exp").Value)
                    Case "E"
                        e.Row("E") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Act_Energy").Value)
                    Case "To"
                        e.Row("To") = Utilities.FormatValue(CurrentRxn.NDRxn.Var("Tref").Value)
                End Select
            Finally
                ' Finally clears the flag even if the restore throws, so later user edits are
                ' still written back.
                isInitialising = False
            End Try
        Catch exc As COMException
            ' COM failures from KinProc or ControlContext while writing back are only reported.
            ' The table keeps the new text even though the model may not have taken it.
            Dim s1 As String = exc.Message & vbCrLf & exc.Source & vbCrLf & exc.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & s1)
        Catch exc As Exception
            Dim s1 As String = exc.Message & vbCrLf & exc.Source & vbCrLf & exc.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & s1)
        End Try

    End Sub

#End Region


End Class
