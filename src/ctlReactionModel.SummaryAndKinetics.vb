' Keeps each reaction's settings in step across the KinProc reaction configuration, the model
' entries under ControlContext.RxnParam(name), two summary grids and the kinetics panel of the
' reaction control. An edit in the kinetic summary grid or a kinetics combo is written first to
' the KinProc reaction, then to the model entry of the same name, and then sets BSTop's Reinit
' flag and bReactionModelChanged. The driving force grid is rebuilt from KinProc as a read-only
' table. The kinetics panel is loaded through InitialiseCmbRxn, whose KinRxnIndex maps combo rows
' to 1-based reaction numbers, and through CmbKineticsRxn's handler. Loading runs with
' isInitialising set, so the change handlers ignore the values being filled in.
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid

Partial Class ctlReactionModel
    Inherits BatchSep.ATNodeControl

    '--------------------Summary grid and Kinetics accordian Panel-----------------
#Region " control specific code "
#End Region

    ''' <summary>
    ''' Handles the drop-down columns of the kinetic summary grid. Each grid row stands for one
    ''' reaction, and the new choice is read back from the row's cell under the column's key. The "E
    ''' units" and "To units" choices change only the unit on the KinProc variable. The matching
    ''' numbers in AfterCellUpdate are later written to the model in that unit.
    ''' </summary>
    Private Sub grdKineticSummary_AfterCellListCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
      Handles grdKineticSummary.AfterCellListCloseUp

        ' Skipped while the grids are being filled, so loading values does not write them back.
        If isInitialising Then Exit Sub

        Try
            ' Grid rows are 0-based and RxnCfg is 1-based, so row 0 is reaction 1.
            Dim rxnIndex As Integer = e.Cell.Row.Index + 1
            Dim aRxnCfg As KINPROCLib.Rxn = KinProc.RxnCfg(rxnIndex)

            Select Case e.Cell.Column.Key
                Case "Reaction class"
                    ' SaveClassEdit applies the chosen class text. The class passed on below is
                    ' the one aRxnCfg holds after the save, not the raw cell text.
                    IKinProcUtil.SaveClassEdit(aRxnCfg, KinProc, e.Cell.Row.Cells("Reaction class").Text.ToString())
                    UpdateACMRxnClass(aRxnCfg.Name, aRxnCfg.Class)
                    If aRxnCfg.Class = "Custom" Then InitialiseCustomReactions()
                Case "Reaction phase"
                    aRxnCfg.Phase = e.Cell.Row.Cells("Reaction phase").Text.ToString
                    ControlContext.RxnParam(aRxnCfg.Name).Phase.value = aRxnCfg.Phase
                    UpdateACMRxnPhase()
                Case "Conc. basis"
                    aRxnCfg.CBasis.Name = e.Cell.Row.Cells("Conc. basis").Text.ToString()
                    ControlContext.RxnParam(aRxnCfg.Name).CBasis.value = aRxnCfg.CBasis.Name
                Case "Rate units"
                    ' The model's volume rate unit is reset before either branch runs, including
                    ' when the catalyst-weight unit is the one being set.
                    ControlContext.RxnParam(aRxnCfg.Name).RateUnitVol.reset("value")
                    ' The rate basis picks the unit field. Only "Reac-Vol" stores the choice as a
                    ' volume rate unit; any other basis stores it as a catalyst-weight rate unit.
                    If aRxnCfg.RBasis.Name = "Reac-Vol" Then
                        aRxnCfg.RateUnitVol = e.Cell.Row.Cells("Rate units").Text.ToString()
                        ControlContext.RxnParam(aRxnCfg.Name).RateUnitVol.value = aRxnCfg.RateUnitVol
                    Else
                        aRxnCfg.RateUnitCatWt = e.Cell.Row.Cells("Rate units").Text.ToString()
                        ControlContext.RxnParam(aRxnCfg.Name).RateUnitCatWt.value = aRxnCfg.RateUnitCatWt
                    End If
                Case "E units"
                    aRxnCfg.NDRxn.Var("Act_Energy").Unit = e.Cell.Row.Cells("E units").Text.ToString
                Case "To units"
                    aRxnCfg.NDRxn.Var("Tref").Unit = e.Cell.Row.Cells("To units").Text.ToString
            End Select

            ' The flag ends up True whether or not it was set before.
            If Not BSTop.ControlContext.Reinit.value Then
                BSTop.ControlContext.Reinit.value = True
            End If

            bReactionModelChanged = True

        Catch ex As COMException
            ' The message shows text, source and stack trace on separate lines. Nothing is
            ' rethrown or undone, so the steps before the failure stay applied and the two flags
            ' below are not set.
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("COM exception: " + Chr(13) + Chr(10) + sMessage)
        Catch ex As Exception
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + Chr(13) + Chr(10) + sMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the typed columns of the kinetic summary grid. A number is written to the KinProc
    ''' variable and then copied from that variable to the model, so both hold the same converted
    ''' value.
    ''' </summary>
    Private Sub grdKineticSummary_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
      Handles grdKineticSummary.AfterCellUpdate

        If isInitialising Then Exit Sub

        Try
            ' A blank or all-space cell changes nothing, and the stored value stays as it was.
            If e.Cell.Text.Trim() = String.Empty Then Exit Sub

            Dim rxnIndex As Integer = e.Cell.Row.Index + 1
            Dim aRxnCfg As KINPROCLib.Rxn = KinProc.RxnCfg(rxnIndex)

            Select Case e.Cell.Column.Key
                Case "Rate basis"
                    aRxnCfg.RBasis.Name = e.Cell.Row.Cells("Rate basis").Text.ToString()
                    ControlContext.RxnParam(aRxnCfg.Name).RBasis.value = aRxnCfg.RBasis.Name

                    ' Set arrhenius parameters in the rep dialog parameters
                Case "Ar"
                    ' CDbl converts using the current culture. Text that is not a number throws,
                    ' and the general handler below reports it.
                    aRxnCfg.NDRxn.Var("Pre_exp").Value = CDbl(e.Cell.Row.Cells("Ar").Text.ToString)
                    ControlContext.RxnParam(aRxnCfg.Name).Pre_exp.value = aRxnCfg.NDRxn.Var("Pre_exp").Value
                Case "n"
                    aRxnCfg.NDRxn.Var("Temp_exp").Value = CDbl(e.Cell.Row.Cells("n").Text.ToString)
                    ControlContext.RxnParam(aRxnCfg.Name).Temp_exp.value = aRxnCfg.NDRxn.Var("Temp_exp").Value
                Case "E"
                    aRxnCfg.NDRxn.Var("Act_Energy").Value = CDbl(e.Cell.Row.Cells("E").Text.ToString)
                    ' The energy goes to the model in the unit held on the KinProc variable, which
                    ' is the unit last chosen in the "E units" column.
                    ControlContext.RxnParam(aRxnCfg.Name).Act_Energy.value(aRxnCfg.NDRxn.Var("Act_Energy").Unit) = aRxnCfg.NDRxn.Var("Act_Energy").Value

                Case "To"
                    aRxnCfg.NDRxn.Var("Tref").Value = CDbl(e.Cell.Row.Cells("To").Text.ToString)
                    ControlContext.RxnParam(aRxnCfg.Name).TRef.value(aRxnCfg.NDRxn.Var("Tref").Unit) = aRxnCfg.NDRxn.Var("Tref").Value
            End Select

            ' The normal text colour is restored only after the value has been stored. A failed
            ' conversion skips this line.
            e.Cell.Appearance.ForeColor = SystemColors.WindowText
            If Not BSTop.ControlContext.Reinit.value Then
                BSTop.ControlContext.Reinit.value = True
            End If

            bReactionModelChanged = True
        Catch ex As COMException
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("COM exception: " + Chr(13) + Chr(10) + sMessage)
        Catch ex As Exception
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + Chr(13) + Chr(10) + sMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether a cell's text fits its column's data type. Empty text, drop-down list cells
    ''' and columns that are not Int32, Single or Double always pass. For example, "1.5" passes in a
    ''' Double column, while "abc" or "1.5" fails in an Int32 column. If anything in the Try throws,
    ''' the message is shown and False is returned, because the function's result is never assigned
    ''' on that path.
    ''' </summary>
    Private Function CheckDataTypeForCell(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) As Boolean

        Dim bretVal As Boolean = True
        Dim InputValue As String = String.Empty

        Try

            Dim tagInfo As ARMGridColInfo = e.Cell.Column.Tag
            InputValue = e.Cell.Text

            If (InputValue.Length > 0) AndAlso (e.Cell.Style <> Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList) Then

                Select Case Type.GetTypeCode(e.Cell.Column.DataType)

                    Case TypeCode.Int32
                        Dim valInteger As Integer
                        bretVal = Integer.TryParse(InputValue, valInteger)
                    Case TypeCode.Single
                        Dim valSingle As Single
                        bretVal = Single.TryParse(InputValue, valSingle)
                    Case TypeCode.Double
                        Dim valDouble As Double
                        bretVal = Double.TryParse(InputValue, valDouble)
                End Select
            End If

            CheckDataTypeForCell = bretVal

        Catch ex As System.Runtime.InteropServices.COMException
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("COM exception: " + Chr(13) + Chr(10) + sMessage)
        Catch ex As System.Exception
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + Chr(13) + Chr(10) + sMessage)
        End Try

    End Function

    Private Sub grdSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles grdDrivingForceSummary.KeyDown, grdKineticSummary.KeyDown
        ' Both summary grids share this handler, and the grid that had the key is passed on as the
        ' sender.
        If e.KeyCode = Keys.Enter Then ClickEnterToSelected(sender)
    End Sub


    ''' <summary>
    ''' Rebuilds the driving force table with one row per KinProc reaction, in reaction order. The
    ''' table is replaced on every call, not updated in place.
    ''' </summary>
    Private Sub InitialisegrdDrivingForceSummary()

        TableDrivingForceSummary = Nothing
        TableDrivingForceSummary = New DataTable()

        Try
            Dim numRxn As Integer = KinProc.RxnCfg.Count
            Dim rxnIndex As Integer
            Dim aRxnCfg As KINPROCLib.Rxn
            Dim aNDRepVar As KINPROCLib.VarColl
            Dim aExpList As KINPROCLib.VarColl
            Dim colName As DataColumn = New DataColumn("Name", GetType(System.String))
            Dim colRxnClass As DataColumn = New DataColumn("Reaction class", GetType(System.String))
            Dim colStoic As DataColumn = New DataColumn("Stoichiometry", GetType(System.String))
            Dim colDrivingForce As DataColumn = New DataColumn("Driving force", GetType(System.String))

            TableDrivingForceSummary.Columns.Add(colName)
            TableDrivingForceSummary.Columns.Add(colRxnClass)
            TableDrivingForceSummary.Columns.Add(colStoic)
            TableDrivingForceSummary.Columns.Add(colDrivingForce)

            Dim aRow As DataRow
            Dim nStr As String
            Dim i, nLim As Integer
            Dim sRevRate As String

            Dim varInfo As String
            Dim numExp, numExpRev As Integer

            For rxnIndex = 1 To numRxn
                ' The forward term restarts at "Kf" for each reaction, so factors from the
                ' previous reaction are not carried over.
                sRevRate = "Kf"
                aRxnCfg = KinProc.RxnCfg(rxnIndex)

                aRow = TableDrivingForceSummary.NewRow()

                aRow("Name") = aRxnCfg.Name
                aRow("Reaction class") = aRxnCfg.Class
                aRow("Stoichiometry") = aRxnCfg.Stoic

                ' A Custom reaction shows its first custom rate expression from the model, with
                ' all double quotes removed.
                If aRxnCfg.Class = "Custom" Then
                    'Use the expression from the rate equation without the model name prepended to variables
                    varInfo = "RxnParam(" + Chr(34) + aRxnCfg.Name + Chr(34) + ").Custom(1)"
                    nStr = ControlContext.Resolve(varInfo + ".RateExpression").value.ToString.Replace(Chr(34), "")
                Else
                    aNDRepVar = aRxnCfg.NDRxn.Var

                    ' A fresh collection is passed in for the forward exponents, which are
                    ' extracted under the "Exponent" parameter set.
                    aExpList = New KINPROCLib.VarColl
                    IKinProcUtil.ExtractParamSet(aNDRepVar, "Exponent", aExpList)

                    numExp = aExpList.Count
                    i = 1
                    While i <= numExp
                        'Build the rate expression
                        If (aExpList.Item(i).Value > 0.00001 Or aExpList.Item(i).Value < -0.00001) Then
                            If (aExpList.Item(i).Value = 1.0) Then
                                sRevRate = sRevRate & "*[" & aExpList.Item(i).Name & "]"
                            Else
                                sRevRate = sRevRate & "*[" & aExpList.Item(i).Name & "]^" & aExpList.Item(i).Value
                            End If
                        End If
                        i = i + 1
                    End While
                    nStr = sRevRate
                    ' A reversible reaction appends " - " and a "Kr" term built the same way from
                    ' the "ExponentRev" set. With D=1 the row reads "Kf*[A]*[B]^2 - Kr*[D]".
                    If aRxnCfg.Reversible Then
                        'Repeat for Krev
                        Dim sForwRate As String = "Kr"
                        aExpList = New KINPROCLib.VarColl
                        IKinProcUtil.ExtractParamSet(aNDRepVar, "ExponentRev", aExpList)

                        numExpRev = aExpList.Count
                        i = 1
                        While i <= numExpRev
                            'Build the rate expression
                            If (aExpList.Item(i).Value > 0.00001 Or aExpList.Item(i).Value < -0.00001) Then
                                If (aExpList.Item(i).Value = 1.0) Then
                                    sForwRate = sForwRate & "*[" & aExpList.Item(i).Name & "]"
                                Else
                                    sForwRate = sForwRate & "*[" & aExpList.Item(i).Name & "]^" & aExpList.Item(i).Value
                                End If
                            End If
                            i = i + 1
                        End While
                        nStr = nStr & " - " & sForwRate
                    End If
                End If
                aRow("Driving force") = nStr

                TableDrivingForceSummary.Rows.Add(aRow)
            Next

            ' Rows are marked unchanged before the table is bound to the grid.
            TableDrivingForceSummary.AcceptChanges()
            grdDrivingForceSummary.DataSource = TableDrivingForceSummary

            grdDrivingForceSummary.DisplayLayout.Bands(0).Columns("Name").Width = 150
            grdDrivingForceSummary.DisplayLayout.Bands(0).Columns("Reaction class").Width = 100
            ' Only the first three columns get fixed widths. ExtendLastColumn below lets "Driving
            ' force" take up the remaining width.
            grdDrivingForceSummary.DisplayLayout.Bands(0).Columns("Stoichiometry").Width = 250

            ' Setup the columns appearance
            nLim = TableDrivingForceSummary.Columns.Count - 1
            ' Every column is read-only and drawn in control colours.
            For i = 0 To nLim
                grdDrivingForceSummary.DisplayLayout.Bands(0).Columns(i).CellAppearance.BackColor = SystemColors.Control
                grdDrivingForceSummary.DisplayLayout.Bands(0).Columns(i).CellAppearance.ForeColor = SystemColors.ControlText
                grdDrivingForceSummary.DisplayLayout.Bands(0).Columns(i).CellActivation = Activation.NoEdit
            Next

            grdDrivingForceSummary.DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn

        Catch ex As COMException
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("COM exception: " + Chr(13) + Chr(10) + sMessage)
        Catch ex As Exception
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + Chr(13) + Chr(10) + sMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the driving force section. A height of 0 means collapsed, with image 1; expanding
    ''' restores a height of 200, with image 0. The panels below are then restacked.
    ''' </summary>
    Private Sub BtnDrivingForceSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrivingForceSummary.Click
        If pnlSectionDrivingForceSummary.Height <> 0 Then
            btnDrivingForceSummary.ImageIndex = 1
            pnlSectionDrivingForceSummary.Height = 0
        Else
            btnDrivingForceSummary.ImageIndex = 0
            pnlSectionDrivingForceSummary.Height = 200
        End If
        DesignConfigureTab()
    End Sub

    ''' <summary>
    ''' Same toggle for the kinetic summary section.
    ''' </summary>
    Private Sub BtnKineticSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKineticSummary.Click
        If pnlSectionKineticSummary.Height <> 0 Then
            btnKineticSummary.ImageIndex = 1
            pnlSectionKineticSummary.Height = 0
        Else
            btnKineticSummary.ImageIndex = 0
            pnlSectionKineticSummary.Height = 200
        End If
        DesignConfigureTab()
    End Sub

    ''' <summary>
    ''' Stacks the panels from the driving force title downward, using current heights. For example,
    ''' with the title at y=0, a title height of 25 and the first section 200 high, the kinetic
    ''' title sits at 225 and its section at 250. With the first section collapsed, they sit at 25
    ''' and 50.
    ''' </summary>
    Private Sub DesignConfigureTab()
        Dim x As Integer
        Dim y As Integer
        x = pnlDrivingForceSummaryTitle.Location.X
        ' The first section is offset by the kinetic title's height, not the driving force
        ' title's.
        y = pnlDrivingForceSummaryTitle.Location.Y + pnlKineticSummaryTitle.Height
        pnlSectionDrivingForceSummary.Location = New Point(x, y)
        y = y + pnlSectionDrivingForceSummary.Height
        pnlKineticSummaryTitle.Location = New Point(x, y)
        y = y + pnlKineticSummaryTitle.Height
        pnlSectionKineticSummary.Location = New Point(x, y)
    End Sub
    ''' <summary>
    ''' initialises kinetic fields
    ''' </summary>
    Private Sub InitializeKineticsFields()
        AddTextHandlers(pnlSectionKineticParam)
        AddTextHandlers(grpDrvConst)
        AddTextHandlers(grpDrvConstRev)
        AddTextHandlers(grpKeqCorr)
        AddTextHandlers(pnlSectionEquil)
        AddcmbUOMHandlers()

        ' Filling the combo and selecting iRxn raises CmbKineticsRxn's handler, which loads the
        ' panel for that reaction.
        InitialiseCmbRxn(CmbKineticsRxn, iRxn)

        If KinProc.RxnCfg(iRxn).Class = "Custom" Then
            ' The custom reaction part is looked up by reaction name.
            m_CR = m_CRs.Item(KinProc.RxnCfg(iRxn).Name)

            InitialisegrdDefineVariables()
            InitialiseDefineEquations()
        End If
    End Sub

    ''' <summary>
    ''' initialise cmbreaction
    ''' </summary>
    Private Sub InitialiseCmbRxn(ByVal theCombo As System.Windows.Forms.ComboBox, ByVal iRxn As Integer)
        ' Lists each reaction as "name:  stoichiometry" and records its 1-based number in
        ' KinRxnIndex at the combo row. ReDim Preserve grows the array by one slot per reaction,
        ' keeping the earlier entries.
        Dim iComboRows As Short
        Dim i As Short
        Dim aRxnCfg As String
        Dim aRxnStoic As String
        Dim aRxnClass As String

        theCombo.Items.Clear()

        iComboRows = 0

        If KinProc.RxnCfg.Count > 0 Then
            For i = 1 To KinProc.RxnCfg.Count
                aRxnCfg = KinProc.RxnCfg(i).Name
                aRxnStoic = KinProc.RxnCfg(i).Stoic
                aRxnClass = KinProc.RxnCfg(i).Class

                theCombo.Items.Add(aRxnCfg + ":  " + aRxnStoic)
                ReDim Preserve KinRxnIndex(iComboRows + 1)

                KinRxnIndex(iComboRows) = i

                iComboRows = iComboRows + 1
            Next i
        End If

        theCombo.DropDownStyle = ComboBoxStyle.DropDownList

        ' An iRxn of 0 selects the first reaction. Otherwise the row is iRxn - 1, which matches
        ' because every reaction is added in order.
        If iRxn = 0 Then
            theCombo.SelectedIndex = 0
        Else
            theCombo.SelectedIndex = iRxn - 1
        End If
    End Sub

    ''' <summary>
    ''' Shows the kinetics of the reaction picked in CmbKineticsRxn: its class, phase, bases and
    ''' units, chosen from the valid lists of the reaction configuration, and its sections.
    ''' </summary>
    Private Sub CmbKineticsRxn_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbKineticsRxn.SelectedValueChanged
        ' No selection, such as after Items.Clear, leaves the panel as it is.
        If CmbKineticsRxn.SelectedIndex < 0 Then Exit Sub
        ' The previous flag is kept and restored in Finally, so a caller that was already loading
        ' stays in loading mode.
        Dim wasInitialising As Boolean = isInitialising
        isInitialising = True
        Try
            ' The combo row is turned into a reaction number through KinRxnIndex.
            iRxn = KinRxnIndex(CmbKineticsRxn.SelectedIndex)
            Dim aRxnCfg As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)
            FillKineticsCombo(cmbRxnClass, New String() {"PowerLaw", "LHHW", "Equil", "Custom"}, aRxnCfg.Class)
            FillKineticsCombo(CmbPhase, KinProc.ValidPhase, aRxnCfg.Phase)
            FillKineticsCombo(CmbCBasis, KinProc.ValidCBasis, aRxnCfg.CBasis.Name)
            FillKineticsCombo(CmbRBasis, KinProc.ValidRBasis, aRxnCfg.RBasis.Name)
            FillKineticsCombo(cmbPresUnit, KinProc.ValidPresUnit, aRxnCfg.PresUnit)
            FillKineticsCombo(cmbRateUnitVol, KinProc.ValidRateUnitVol, aRxnCfg.RateUnitVol)
            FillKineticsCombo(cmbRateUnitCat, KinProc.ValidRateUnitCatWt, aRxnCfg.RateUnitCatWt)
            InitialiseKineticsRxn()
        Catch ex As Exception
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace)
        Finally
            isInitialising = wasInitialising
        End Try
    End Sub

    ''' <summary>
    ''' Shows the sections of reaction iRxn: the custom panel for a Custom reaction, else the kinetic
    ''' parameters, driving force, adsorption and equilibrium, each box loaded by its Tag as
    ''' txt_Leave writes it back.
    ''' </summary>
    Private Sub InitialiseKineticsRxn()
        ' Both flags are reset in Finally, which also runs on the early Exit Sub for a Custom
        ' reaction.
        Dim wasInitialising As Boolean = isInitialising
        isInitialising = True
        InInitialiseDrivingForce = True
        Try
            Dim R As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)
            pnlCustom.Visible = (R.Class = "Custom")
            If R.Class = "Custom" Then
                ' In front of the sections, which an expand button brings to the front.
                pnlCustom.BringToFront()
                m_CR = m_CRs.Item(R.Name)
                InitialisegrdDefineVariables()
                InitialiseDefineEquations()
                Exit Sub
            End If

            ' A Tag without a dot names a KinProc variable directly. A Tag with a dot is appended
            ' to the class and "(1)", so for class "PowerLaw" a Tag ".x" reads "PowerLaw(1).x".
            For Each box As TextBox In New TextBox() {TxtK, TxtN, TxtE, TxtTo, txtAf, txtBf, txtCf, txtDf, txtAr, txtBr, txtCr, txtDr}
                If Not box.Tag.contains(".") Then
                    box.Text = Utilities.FormatValue(R.NDRxn.Var(box.Tag).Value)
                ElseIf R.Class <> "Equil" Then
                    box.Text = Utilities.FormatValue(R.NDRxn.Var(R.Class & "(1)" & box.Tag).Value)
                Else
                    ' An equilibrium reaction has no driving force constants under its class: the
                    ' box is cleared, so none of the reaction shown before stays in it.
                    box.Text = ""
                End If
            Next
            ' Each unit combo's Tag names both the model parameter whose valid units are listed
            ' and the KinProc variable whose unit is selected.
            For Each cmb As ComboBox In New ComboBox() {CmbEUOM, CmbToUOM}
                FillKineticsCombo(cmb, ControlContext.Resolve("RxnParam(""" & R.Name & """)." & cmb.Tag).ValidValues("units"), R.NDRxn.Var(cmb.Tag).Unit)
            Next

            InitialiseCmbRxnDirection()
            Dim aSet As KINPROCLib.VarColl
            ' New order tables are made for each reaction. The forward table takes the "Exponent"
            ' set and the reverse table the "ExponentRev" set, one row per component with its
            ' order.
            TableOrderForward = New DataTable
            TableOrderReverse = New DataTable
            For Each table As DataTable In New DataTable() {TableOrderForward, TableOrderReverse}
                table.Columns.Add("Component", GetType(String))
                table.Columns.Add("Order", GetType(Double))
                aSet = New KINPROCLib.VarColl
                IKinProcUtil.ExtractParamSet(R.NDRxn.Var, If(table Is TableOrderForward, "Exponent", "ExponentRev"), aSet)
                For Each v As KINPROCLib.Var In aSet
                    table.Rows.Add(v.Name, v.Value)
                Next
                ' Rows are marked unchanged before they are bound to the grids.
                table.AcceptChanges()
            Next
            grdOrderForward.DataSource = TableOrderForward
            grdOrderReverse.DataSource = TableOrderReverse
            ' Both options are cleared first, so the one checked raises its handler (which shows the
            ' equilibrium section) even when the previous reaction had the same option.
            optRevParamAuto.Checked = False
            optRevParamUser.Checked = False
            If R.RevParamCalc = "Automatic" Then optRevParamAuto.Checked = True Else optRevParamUser.Checked = True

            InitialiseAdsorption()
        Finally
            InInitialiseDrivingForce = False
            isInitialising = wasInitialising
        End Try
    End Sub

    ''' <summary>
    ''' Clears the combo, adds each element of items as a string, then selects current. The callers
    ''' here run it under isInitialising, so the selection change is not written back.
    ''' </summary>
    Private Sub FillKineticsCombo(ByVal theCombo As System.Windows.Forms.ComboBox, ByVal items As Object, ByVal current As String)
        theCombo.Items.Clear()
        For Each s As String In items
            theCombo.Items.Add(s)
        Next
        theCombo.SelectedItem = current
    End Sub

    ''' <summary>
    ''' A kinetics choice of the shown reaction is stored in the reaction configuration and in the
    ''' model, as the same choice made in the kinetic summary grid is.
    ''' </summary>
    Private Sub KineticsCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles cmbRxnClass.SelectedValueChanged, CmbPhase.SelectedValueChanged, CmbCBasis.SelectedValueChanged, CmbRBasis.SelectedValueChanged,
              cmbPresUnit.SelectedValueChanged, cmbRateUnitVol.SelectedValueChanged, cmbRateUnitCat.SelectedValueChanged

        ' Ignored while loading, when no reaction is shown (iRxn below 1) or when the selection
        ' was cleared.
        If isInitialising OrElse iRxn < 1 OrElse CType(sender, ComboBox).SelectedItem Is Nothing Then Exit Sub

        Try
            Dim aRxnCfg As KINPROCLib.Rxn = KinProc.RxnCfg(iRxn)
            Dim value As String = CType(sender, ComboBox).SelectedItem.ToString

            If sender Is cmbRxnClass Then
                IKinProcUtil.SaveClassEdit(aRxnCfg, KinProc, value)
                UpdateACMRxnClass(aRxnCfg.Name, aRxnCfg.Class)
                ' The new class's variables reach the model at once, as a name or stoichiometry edit's do.
                IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)
                ' A reaction made custom gets its custom part, then the sections of its new class show.
                If aRxnCfg.Class = "Custom" Then InitialiseCustomReactions()
                ' The reload runs under isInitialising, so the combos and boxes it refills do not
                ' come back into this handler.
                InitialiseKineticsRxn()
            ElseIf sender Is CmbPhase Then
                aRxnCfg.Phase = value
                ControlContext.RxnParam(aRxnCfg.Name).Phase.value = value
                UpdateACMRxnPhase()
            ElseIf sender Is CmbCBasis Then
                aRxnCfg.CBasis.Name = value
                ControlContext.RxnParam(aRxnCfg.Name).CBasis.value = value
            ElseIf sender Is CmbRBasis Then
                aRxnCfg.RBasis.Name = value
                ControlContext.RxnParam(aRxnCfg.Name).RBasis.value = value
            ElseIf sender Is cmbPresUnit Then
                aRxnCfg.PresUnit = value
                ControlContext.RxnParam(aRxnCfg.Name).PresUnit.value = value
            ElseIf sender Is cmbRateUnitVol Then
                aRxnCfg.RateUnitVol = value
                ControlContext.RxnParam(aRxnCfg.Name).RateUnitVol.value = value
            ElseIf sender Is cmbRateUnitCat Then
                aRxnCfg.RateUnitCatWt = value
                ControlContext.RxnParam(aRxnCfg.Name).RateUnitCatWt.value = value
            End If
            ' Custom concentration variables take their units from the basis and pressure unit.
            If (sender Is CmbCBasis OrElse sender Is cmbPresUnit) AndAlso aRxnCfg.Class = "Custom" AndAlso m_CR IsNot Nothing Then
                UpdateCustomConcUnits()
            End If

            ' The flag ends up True. Together with bReactionModelChanged, it is set only when
            ' every step above succeeded.
            If Not BSTop.ControlContext.Reinit.value Then
                BSTop.ControlContext.Reinit.value = True
            End If
            bReactionModelChanged = True

        Catch ex As COMException
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("COM exception: " + Chr(13) + Chr(10) + sMessage)
        Catch ex As Exception
            Dim sMessage As String = ex.Message + Chr(13) + Chr(10) + ex.Source + Chr(13) + Chr(10) + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + Chr(13) + Chr(10) + sMessage)
        End Try
    End Sub

End Class
