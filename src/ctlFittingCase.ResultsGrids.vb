' Builds and drives the fitting case results grids: an estimated-parameter grid with value, units,
' standard error and 95% confidence bounds, and a read-only grid of pairwise parameter
' correlations. When the user changes a unit in the estimated-parameter grid, the row's simulation
' variable is resolved and a conversion factor is derived from its units object. The four numeric
' columns are rescaled by that factor, and the object is then put back as it was. Copy menu items
' work on the correlation grid selection, and two buttons run library scripts that move estimates
' between the reaction model and the fitting case. Option Strict Off is required because the
' resolved simulation objects are used late-bound.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Infragistics.Win.UltraWinGrid


Partial Friend Class ctlFittingCase
    Inherits ATNodeControl

    Private Sub PopulateEstimatedParamTable()
        Try
            'Populates grid Estimated Parameters
            grdEstimatedParam.ControlContext = ControlContext
            ' The grid is initialised before its properties are set and its columns are filled;
            ' FinishInitialisation comes after every column exists, and the layout block below
            ' looks columns up by these same keys.
            InitialiseEstimatedParamTable("EstimatedParam", grdEstimatedParam)
            grdEstimatedParam.HasUnitsRow = False
            grdEstimatedParam.ACMSetName = Route & ".SelectedVarsSet"
            grdEstimatedParam.IndexColumnName = "Parameter"
            grdEstimatedParam.ParentRoute = Route
            'Populate Grid columns
            PopulateEstimatedParamColumn("Estimated value", grdEstimatedParam) 'column 1 contains Estimated values
            PopulateEstimatedParamColumn("Units", grdEstimatedParam)
            PopulateEstimatedParamColumn("Std. error", grdEstimatedParam)

            'Populate grid with 95% confidence interval
            PopulateEstimatedParamColumn("LConfInterval", grdEstimatedParam)
            PopulateEstimatedParamColumn("UConfInterval", grdEstimatedParam)

            'Setting additional grid properties
            grdEstimatedParam.AllowDeleteRow = False
            grdEstimatedParam.FinishInitialisation()
            EnsureValueUOMConsistency(grdEstimatedParam)

            'format header for parameter estimation 
            With grdEstimatedParam.Grid
                ' Two header lines let the lower-bound caption show its line break. The upper
                ' caption starts with vbCrLf, so "Upper" sits on the second line beside "Lower".
                ' The wide, left-aligned lower column lets the shared title run across both
                ' columns like a single header.
                .DisplayLayout.Bands(0).ColHeaderLines = 2
                .DisplayLayout.Bands(0).Columns("Parameter").Width = 130

                .DisplayLayout.Bands(0).Columns("Estimated value").Width = 90
                .DisplayLayout.Bands(0).Columns("Estimated value").Header.Caption = "Value"

                .DisplayLayout.Bands(0).Columns("Units").Width = 90

                .DisplayLayout.Bands(0).Columns("Std. error").Width = 110

                .DisplayLayout.Bands(0).Columns("LConfInterval").Width = 210
                .DisplayLayout.Bands(0).Columns("LConfInterval").Header.Caption = "95% confidence interval:" & vbCrLf & "Lower"

                .DisplayLayout.Bands(0).Columns("LConfInterval").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

                .DisplayLayout.Bands(0).Columns("UConfInterval").Width = 90

                .DisplayLayout.Bands(0).Columns("UConfInterval").Header.Caption = vbCrLf & "Upper"
                .DisplayLayout.Bands(0).Columns("UConfInterval").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            End With

        Catch eComException As System.Runtime.InteropServices.COMException
            Dim errorMessage As String
            ' Message, source and stack trace are joined on separate lines so the whole failure
            ' shows in one message box instead of escaping the control.
            errorMessage = eComException.Message + vbCrLf + eComException.Source + vbCrLf + eComException.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + errorMessage)
        Catch eException As Exception
            Dim errorMessage As String
            errorMessage = eException.Message + vbCrLf + eException.Source + vbCrLf + eException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + errorMessage)

        End Try
    End Sub
    Private Sub grdEstimatedParam_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdEstimatedParam.TableColumnChanged
        Dim RouteCol As ARMGridColInfo
        Dim route As String
        Dim paramName As String
        ' The column tag holds the route template used below; it is fetched for every column
        ' change, but only a Units change acts on it.
        RouteCol = grdEstimatedParam.Grid.DisplayLayout.Bands(0).Columns(e.Column.ColumnName).Tag
        If e.Column.ColumnName = "Units" Then
            paramName = e.Row("Parameter")
            ' Dropping the last five characters leaves a template that String.Format fills with
            ' the parameter name; for example "X({0}).Vbar" becomes "X({0})" and then "X(k1)".
            ' e.ProposedValue is the unit text before the row accepts it.
            route = RouteCol.Route.Remove(RouteCol.Route.Length - 5) 'remove '.Vbar'
            route = String.Format(route, paramName)
            ConvertParameterValue(paramName, route, e.ProposedValue, grdEstimatedParam)
        End If
    End Sub
    ''' <summary>
    ''' The conversion factor comes from the parameter's units object. Its value in current units is
    ''' set to 1.0, its units are switched to NewUnits, and the value is read back. If 1 in the old
    ''' units reads as 1000 in the new ones, an estimate of 0.5 shows as 500. The same factor
    ''' multiplies all four numeric columns.
    ''' </summary>
    Private Sub ConvertParameterValue(ByVal ParamName As String, ByVal theParamRoute As String, ByVal NewUnits As String, ByVal grd As ctlARMGridInf)
        Dim oOldUnits As Object
        Dim OldUnits As String
        Dim OldValue As Double
        Dim NewValue As Double
        Dim OldEstimatedValue As Double
        Dim OldStdError As Double
        Dim OldL95 As Double
        Dim OldU95 As Double
        Dim NewEstimatedValue As Double
        Dim NewStdError As Double
        Dim NewL95 As Double
        Dim NewU95 As Double
        Dim RxnParamRoute As String
        Dim oVariable As Object
        Dim suffixInd As Integer
        Dim VarName As String

        oVariable = ControlContext.Resolve(theParamRoute)
        ' For reactor variables the units object is "Pot." plus the text after the last dot of the
        ' parameter name ("A.k" gives "Pot.k"); with no dot LastIndexOf returns -1 and the whole
        ' name is used.
        If oVariable.IsReactorVar.value Then
            suffixInd = ParamName.LastIndexOf(".")
            VarName = ParamName.Substring(suffixInd + 1)
            oOldUnits = ControlContext.Resolve("Pot." & VarName)
        Else
            ' Other parameters are looked up on the flowsheet under the reaction model, the quoted
            ' reaction name and the parameter name, instead of through ControlContext.
            RxnParamRoute = "Reactions." & oVariable.ReactionModelName.value & ".RxnParam(" & """" & oVariable.ReactionName.value & """" & ")." & oVariable.ParameterName.value
            oOldUnits = ControlContext.Application.Simulation.Flowsheet.Resolve(RxnParamRoute)
        End If

        OldUnits = oOldUnits.units
        ' The original units and value are kept so the live model object can be restored on every
        ' path, because the next lines overwrite its value.
        OldValue = oOldUnits.value("CurrentUnits")

        oOldUnits.value("CurrentUnits") = 1.0 'reset units to 1 for conversion purpose
        ' If NewUnits is rejected, the object is restored before the exception is rethrown, so a
        ' bad unit never leaves the model value set to 1.
        Try
            oOldUnits.Units = NewUnits
            NewValue = oOldUnits.value("CurrentUnits")
        Catch
            'set back to original units
            oOldUnits.Value(OldUnits) = OldValue
            oOldUnits.Units = OldUnits
            Throw
        End Try

        ' The stored estimates are always read from the variable, not from the grid. Because the
        ' units object is restored after each change, every unit change scales from the original
        ' units and successive changes do not compound.
        OldEstimatedValue = oVariable.EstimatedVal.value
        NewEstimatedValue = OldEstimatedValue * NewValue

        OldStdError = oVariable.StdError.value
        NewStdError = OldStdError * NewValue

        OldL95 = oVariable.L95.value
        NewL95 = OldL95 * NewValue

        OldU95 = oVariable.U95.value
        NewU95 = OldU95 * NewValue

        ' The four cells are written with IsInitialising set. Rows.Find looks up the row by the
        ' table's primary key, so ParamName must match a row key.
        grd.IsInitialising = True
        grd.Table.Rows.Find(ParamName).Item("Estimated value") = NewEstimatedValue
        grd.Table.Rows.Find(ParamName).Item("Std. error") = NewStdError
        grd.Table.Rows.Find(ParamName).Item("LConfInterval") = NewL95
        grd.Table.Rows.Find(ParamName).Item("UConfInterval") = NewU95
        grd.IsInitialising = False

        'set back to original units
        oOldUnits.Value(OldUnits) = OldValue
        oOldUnits.Units = OldUnits

    End Sub
    Private Sub InitialisegrdCorrelation()

        Dim Col1 As DataColumn
        Dim Col2 As DataColumn
        Dim Col3 As DataColumn
        Dim NewRow As DataRow
        Dim theVarsSet As Object
        Dim SelectedVar As String
        Dim EstimatedVar As String
        Dim theReactionModelObject As Object
        Dim theSize, iCount As Integer
        Dim Found As Boolean
        Dim counter As Integer
        'Handling correlation table
        'Creating a temporary table 
        TableCorrelation = Nothing
        ' A fresh table is built on each call and rebound to the grid, so it always shows the
        ' current estimated set.
        TableCorrelation = New DataTable
        Col1 = New DataColumn("Parameter 1", GetType(String))
        Col2 = New DataColumn("Parameter 2", GetType(String))
        Col3 = New DataColumn("Correlation", GetType(Double))

        TableCorrelation.Columns.Add(Col1)
        TableCorrelation.Columns.Add(Col2)
        TableCorrelation.Columns.Add(Col3)

        theReactionModelObject = ControlContext.Resolve(Route)
        theVarsSet = theReactionModelObject.EstimatedVarsSet.value
        theSize = theVarsSet.count
        ' There are n*(n-1)/2 unordered pairs, so 4 estimated variables give 6 rows. With Option
        ' Strict Off the division produces a Double that is converted back to Integer, and because
        ' n*(n-1) is always even the result is exact. With one or no variables theSize is 0, the
        ' loops are skipped, and an empty table is still bound.
        theSize = theSize * (theSize - 1) / 2 'n*(n-1)/2 combinations
        iCount = 0 'counter used to limit correlation Data set up to theSize

        If theSize > 0 Then

            ' Each ordered pair is checked against the existing rows in both orders, so every
            ' unordered pair is added once, in the order first met. With a, b, c the rows are a-b,
            ' a-c and b-c; iCount then reaches theSize and c is skipped as the outer variable.
            For Each SelectedVar In theVarsSet
                If iCount < theSize Then

                    For Each EstimatedVar In theVarsSet
                        If EstimatedVar <> SelectedVar Then
                            Found = False
                            For counter = 0 To TableCorrelation.Rows.Count - 1
                                If (TableCorrelation.Rows(counter).Item(0) = SelectedVar And TableCorrelation.Rows(counter).Item(1) = EstimatedVar) _
                                    Or (TableCorrelation.Rows(counter).Item(0) = EstimatedVar And TableCorrelation.Rows(counter).Item(1) = SelectedVar) Then
                                    Found = True
                                End If
                            Next
                            If Not Found Then
                                NewRow = TableCorrelation.NewRow
                                NewRow.Item("Parameter 1") = SelectedVar
                                NewRow.Item("Parameter 2") = EstimatedVar
                                'doing formatting on the value
                                NewRow.Item("Correlation") = Utilities.FormatValue(theReactionModelObject.Correlation(SelectedVar, EstimatedVar).value)
                                TableCorrelation.Rows.Add(NewRow)
                                iCount = iCount + 1
                            End If
                        End If
                    Next
                End If
            Next
        End If

        ' AcceptChanges marks the built rows as unchanged before binding, and AllowUpdate False
        ' keeps the grid read-only.
        TableCorrelation.AcceptChanges()
        'Setting up the binding correlation
        grdCorrelation.DataSource = TableCorrelation

        grdCorrelation.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False

        'additional properties grid width
        grdCorrelation.DisplayLayout.Bands(0).Columns("Parameter 1").Width = 70
        grdCorrelation.DisplayLayout.Bands(0).Columns("Parameter 2").Width = 70
        grdCorrelation.DisplayLayout.Bands(0).Columns("Correlation").Width = 60

    End Sub
    ''' <summary>
    ''' Clicking or activating a cell allows plain copying only; copying with headers is enabled
    ''' through the column chooser path below.
    ''' </summary>
    Private Sub grdCorrelation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCorrelation.Click, grdCorrelation.BeforeCellActivate
        CopyWithHeadersTSMI.Enabled = False
        CopyTSMI.Enabled = True
    End Sub
    ''' <summary>
    ''' The column chooser button is repurposed: the chooser is cancelled, all rows are selected and
    ''' copying with headers is enabled.
    ''' </summary>
    Private Sub grdCorrelation_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles grdCorrelation.BeforeColumnChooserDisplayed
        Dim er As RowEnumerator

        e.Cancel = True
        CopyWithHeadersTSMI.Enabled = True
        er = grdCorrelation.Rows.GetEnumerator()
        While er.MoveNext
            er.Current.Selected = True
        End While

    End Sub

    Private Sub CopyWithHeadersTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyWithHeadersTSMI.Click
        ' Copy the highlited rows of Fitting cases 
        With grdCorrelation
            ' The multi-cell mode is switched to CopyWithHeaders only for this copy and then set
            ' back to Copy, so the ordinary copy item stays headerless.
            .DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.CopyWithHeaders
            .PerformAction(UltraGridAction.Copy)
            .DisplayLayout.Override.AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Copy
        End With
    End Sub

    Private Sub CopyTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyTSMI.Click
        Dim cellindex As Integer

        Try 'Need this to prevent error when there is only totals row: Infragistics.Win.UltraWinGrid.UnboundNullRow
            With grdCorrelation
                ' When column headers are selected, the cells under those columns are selected in
                ' every row, so Copy takes whole columns rather than only the headers.
                If .Selected.Columns.Count > 0 Then ''check if columns are selected

                    Dim er As RowEnumerator
                    er = .Rows.GetEnumerator()
                    While er.MoveNext
                        Dim row As UltraGridRow
                        row = er.Current
                        'Copy column rows 
                        'The idea is select cell containing selected column header.
                        Dim ec As ColumnHeaderEnumerator
                        ec = .Selected.Columns.GetEnumerator()
                        While ec.MoveNext
                            cellindex = ec.Current.Column.Index
                            row.Cells(cellindex).Selected = True

                        End While
                    End While

                End If

                .PerformAction(UltraGridAction.Copy)
            End With

        Catch eException As Exception
            Dim errorMessage As String
            errorMessage = eException.Message + vbCrLf + eException.Source + vbCrLf + eException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + errorMessage)

        End Try
    End Sub

    Private Sub btnInitializeEstimates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitializeEstimates.Click
        Dim Key As String
        Dim SelectedVarsList As New Collection 'this is a list of selected estimated variables to be referenced
        Dim strParam As String 'parameter name
        Dim Row As Integer 'the index of the row

        Try
            ' The script runs first so the columns refreshed afterwards show the initial values,
            ' units and bounds it has just written for this case Index.
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "InitEstimatesFromModel", Index)
            PopulateParameterEstimatesColumn("Initial value", grdParameterEstimates)
            PopulateParameterEstimatesColumn("Units", grdParameterEstimates)
            PopulateParameterEstimatesColumn("Lower", grdParameterEstimates)
            PopulateParameterEstimatesColumn("Upper", grdParameterEstimates)

            'add all selected variables in variable grid to the selectedVarList, so we dont have to check against all estimated vars in model each time
            For Each Key In lstSelectedParams.Items
                SelectedVarsList.Add(Key, Nothing, Nothing, Nothing)
            Next

            For Each strParam In SelectedVarsList
                For Row = 0 To grdParameterEstimates.Table.Rows.Count - 1
                    If grdParameterEstimates.Table.Rows(Row).Item("Parameter") = strParam Then
                        Exit For
                    End If
                Next
            Next
        Catch eComException As System.Runtime.InteropServices.COMException
            Dim errorMessage As String
            errorMessage = eComException.Message + vbCrLf + eComException.Source + vbCrLf + eComException.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + errorMessage)
        Catch eException As Exception
            Dim errorMessage As String
            errorMessage = eException.Message + vbCrLf + eException.Source + vbCrLf + eException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + errorMessage)

        End Try
    End Sub

    Private Sub btnUpdateModelFromEstimates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateModelFromEstimates.Click

        Try
            ' The tree node is marked out of date only if the script returned without throwing.
            ' The node is found under "Reaction Models" by the reaction model currently selected
            ' in the combo.
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "UpdateModelFromEstimates", Index)

            'mark the selected reaction model node as out of date
            BSTop.tvwNodeTree.Nodes.Item("Reaction Models").Tag.Nodes(cmbReactionModel.SelectedItem).IsUptoDate = False

        Catch eComException As System.Runtime.InteropServices.COMException
            Dim errorMessage As String
            errorMessage = eComException.Message + vbCrLf + eComException.Source + vbCrLf + eComException.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + errorMessage)
        Catch eException As Exception
            Dim errorMessage As String
            errorMessage = eException.Message + vbCrLf + eException.Source + vbCrLf + eException.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + errorMessage)

        End Try


    End Sub
    Public Overrides Function Validate() As Boolean
        Dim args As New EventArgs
        'this validation overcomes grid losing focus, when user presses Enter
        tabFittingCase_Validated(TabFittingCase, args)
        MyBase.Validate()
        Return Valid
    End Function

End Class
