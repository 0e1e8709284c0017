' Fills the units drop-down for whichever heating or cooling grid is active in the coils and
' external heat-exchanger sections, and routes the tab's help request. Each updater reads the
' variable path from the focused cell's tag and resolves it through the control context to get the
' allowed units and the current unit. It then sizes the combo to fit, selects the current unit
' with isNavigating raised, and stores the path in the combo's tag.
Option Strict Off
Option Explicit On
Imports SourceGrid2
Imports System.Windows.Forms
Partial Friend Class ctlPotResults
	Inherits BatchSep.ctlABSForm
	
	Private Structure displayInfo
		Dim DisplayName As String
		Dim VarPath As String
	End Structure
	
	Private Sub UpdateCoilsUnits()
        Dim sValidValues As Object = Nothing
        Dim sUnits As String
        Dim sVarPath As String
		Dim fnt As System.Drawing.Font
		Dim g As System.Drawing.Graphics
		Dim textSize As System.Drawing.SizeF
		Dim colWidth As Integer
		Dim unitsCombo As ComboBox
        Dim sVal As String
		
        fnt = grdHoldupSummary.Font
        g = CoilsGrid.CreateGraphics
		
        colWidth = 0
		' Any grid other than grdCoilsHeat gets the cooling combo, so CoilsGrid is expected to be
		' one of the two coil grids.
		If Not CoilsGrid Is grdCoilsHeat Then
			unitsCombo = CoilsCoolUnits
		Else
			unitsCombo = CoilsHeatUnits
		End If
		
        If unitsCombo.Items.Count <> 0 Then
            unitsCombo.Items.Clear()
        End If
		
		'set up the valid units combo for UnitOps
		sVarPath = CStr(CoilsGrid.FocusCell.Tag)
		sValidValues = Me.ControlContext.resolve(sVarPath).ValidValues("units")
		sUnits = Me.ControlContext.resolve(sVarPath).units("CurrentUnits")
		For	Each sVal In sValidValues
			unitsCombo.Items.Add(sVal)
			' Each entry is measured in grdHoldupSummary's font with three extra characters as
			' padding.
			textSize = g.MeasureString(sVal & "XXX", fnt)
			colWidth = CInt(Math.Max(CSng(colWidth), textSize.Width))
		Next sVal
		g.Dispose()
		
		' isNavigating stays true only while the current unit is selected in code.
		isNavigating = True
		unitsCombo.SelectedItem = sUnits
		isNavigating = False
		
		' The combo is never narrower than the focused column: entries measuring 70 px in a 90 px
		' column give 90.
		colWidth = Math.Max(colWidth, CoilsGrid.Columns(CoilsGrid.FocusCell.Column).Width)
		unitsCombo.Width = colWidth
		' set base unit in combo tag
		unitsCombo.Tag = sVarPath
	End Sub
	
	Private Sub UpdateExtHXUnits()
        Dim sValidValues As Object = Nothing
        Dim sUnits As String
        Dim sVarPath As String
		Dim fnt As System.Drawing.Font
		Dim g As System.Drawing.Graphics
		Dim textSize As System.Drawing.SizeF
		Dim colWidth As Integer
		Dim unitsCombo As ComboBox
        Dim sVal As String
		
		fnt = grdHoldupSummary.Font
        g = ExtHXGrid.CreateGraphics
		
		colWidth = 0
		' Same choice as for coils: any grid other than grdExtHXHeat gets the cooling combo.
		If Not ExtHXGrid Is grdExtHXHeat Then
			unitsCombo = ExtHXCoolUnits
		Else
			unitsCombo = ExtHXHeatUnits
		End If
		
		If unitsCombo.Items.Count <> 0 Then
			unitsCombo.Items.Clear()
		End If
		
		'set up the valid units combo for UnitOps
		sVarPath = CStr(ExtHXGrid.FocusCell.Tag)
		sValidValues = Me.ControlContext.resolve(sVarPath).ValidValues("units")
		sUnits = Me.ControlContext.resolve(sVarPath).units("CurrentUnits")
		For	Each sVal In sValidValues
			unitsCombo.Items.Add(sVal)
			textSize = g.MeasureString(sVal & "XXX", fnt)
			colWidth = CInt(Math.Max(CSng(colWidth), textSize.Width))
		Next sVal
		g.Dispose()
		
		isNavigating = True
		unitsCombo.SelectedItem = sUnits
		isNavigating = False
		
		colWidth = Math.Max(colWidth, ExtHXGrid.Columns(ExtHXGrid.FocusCell.Column).Width)
		unitsCombo.Width = colWidth
		' set base unit in combo tag
		unitsCombo.Tag = sVarPath
    End Sub

#Region "Help Stuff"

    ''' <summary>
    ''' Opens HTML help for the tab through the shared help provider.
    ''' </summary>
    Private Sub HH_tabPotResults(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabPotResults.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, tabPotResults, HelpProviderPotResults)
    End Sub

#End Region

End Class
