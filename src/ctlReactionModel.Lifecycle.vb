' Hosts the editor for one reaction model and keeps it in step with the simulation's reaction
' context. One constructor copies a source model into a newly resolved context and loads the
' fields at once; the other only records the node name, and InitialiseFields returns early until a
' context exists. The isInitialising flag is raised around every reload. UpdateACM writes the
' kinetic data and the custom reaction entries back to the engine only while IsACMUpToDate is
' false, and switching tabs reloads the target tab and then runs UpdateACM.
Option Strict Off
Option Explicit On
Imports BatchSep.Utils
Imports System.Collections.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Friend Class ctlReactionModel
	Inherits ATNodeControl

	''' <summary>
	''' Rows of this table carry the IRxn and Name columns that UpdateACM uses to look up
	''' KinProc.RxnCfg and the matching m_CRs entry.
	''' </summary>
	Private WithEvents TableRxnCfg As New DataTable
	Private WithEvents TableKineticSummary As New DataTable
	Private WithEvents TableDrivingForceSummary As New DataTable
	Private TableDefineVariables As New DataTable
	Private TableDefineEquations As New DataTable
	Private IKinProcUtil As New KinProcUtil
	Private IsEditingRxn As Boolean = False
	Private WithEvents TableOrderForward As New DataTable
	Private WithEvents TableOrderReverse As New DataTable
	Private WithEvents TableAdsConcExp As New DataTable
	Private InInitialiseDrivingForce As Boolean = False
	Private InChkReversible As Boolean = False
	Private bPaste As Boolean = False
	Private WithEvents TableActCls As DataTable
	Private WithEvents TableRxnAct As DataTable
	Private bNotLostFocus As Boolean = False
	''' <summary>
	''' Keyed by reaction name; UpdateACM drops entries whose reaction class is no longer "Custom"
	''' before it pushes the rest to the engine.
	''' </summary>
	Private m_CRs As IDictionary(Of String, CustomReaction) = New Dictionary(Of String, CustomReaction)
	Private bChangingType As Boolean = False
	Private bDummyModelExists As Boolean = False
	Private bValidRate As Boolean = False

#Region "Events"
	Private Sub HH_tpgKinetics(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgKinetics.HelpRequested
		callHTMLHelp(ControlContext, tpgKinetics, HelpProviderReactionModel)
	End Sub


#Region "Handlers for changes on controls"
#End Region
#End Region

#Region "Constructors"
	''' <summary>
	''' Resolves both names in Flowsheet.Reactions, copies the source into the new context, takes
	''' the new context's path as Route and then loads the fields. Failures go to a message box
	''' rather than being thrown, so construction still completes.
	''' </summary>
	Public Sub New(ByVal nodeName As String, ByVal SourceNodename As String, ByVal Parent As ctlBatchSep)
		MyBase.New()
		'This call is required by the Windows Form Designer.
		isInitialising = True
		InitializeComponent()
		Try
			'Copy content of Source to current with the new name given by nodeName
			'Je prends comme ctlcontext le simulation ReactionModel
			Dim SourceContext As Object
			ControlContext = Parent.ControlContext.Application.Simulation.Flowsheet.Reactions.Resolve(nodeName)
			SourceContext = Parent.ControlContext.Application.Simulation.Flowsheet.Reactions.Resolve(SourceNodename)
			CopyReactionModel(SourceContext)
			Route = ControlContext.GetPath
			InitialiseFields()
			' With this flag set, an immediate UpdateACM finds nothing pending and does not write
			' the copied model back.
			IsACMUpToDate = True
			isInitialising = False
		Catch ex As System.Runtime.InteropServices.COMException
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("COM exception: " + vbNewLine + errMsg)
		Catch ex As System.Exception
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + errMsg)
		End Try
	End Sub
	''' <summary>
	''' Stores only the node name in Index, which Delete later uses as the model name; no context is
	''' resolved here.
	''' </summary>
	Public Sub New(ByVal nodeName As String)
		MyBase.New()
		'This call is required by the Windows Form Designer.
		isInitialising = True
		InitializeComponent()
		' Mono lays a bottom-anchored child of an AutoScroll page out against the page's scrolled extent,
		' so the custom panel grows on every layout until it can no longer be painted.
		If Utilities.IsMono Then pnlCustom.Anchor = pnlCustom.Anchor And Not AnchorStyles.Bottom
		Index = nodeName
		isInitialising = False
	End Sub
#End Region

#Region "Implementation of Abstract Methods"
	Overrides Sub InitialiseFields()
		' Returns silently when there is no context or the control is disabled, so callers may
		' invoke it at any time.
		If ControlContext Is Nothing Then
			Exit Sub
		ElseIf Not Me.IsEnabled Then
			Exit Sub
		End If
		isInitialising = True
		HelpProviderReactionModel.HelpNamespace = ABDHelpProvider.HelpNamespace

		Try

			'Do the base class stuff first
			MyBase.InitialiseFields()

			'Be sure the reaction components are up to date in Custom Kinetics
			Try
				' A failing script is ignored so that the rest of the load still runs.
				ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "UpdateReactionCompList")
			Catch
			End Try

			'Designs...
			btnDrivingForceSummary.ImageIndex = 0
			' Every section starts collapsed: its panel height is 0 and its toggle button shows
			' image 0, and the Kinetics sections follow the same pattern below.
			pnlSectionDrivingForceSummary.Height = 0
			btnKineticSummary.ImageIndex = 0
			pnlSectionKineticSummary.Height = 0
			'Driving forces
			DesignConfigureTab()
			btnKineticParam.ImageIndex = 0
			pnlSectionKineticParam.Height = 0
			btnDrivingForce.ImageIndex = 0
			pnlSectionDrivingForce.Height = 0
			btnAdsorption.ImageIndex = 0
			pnlSectionAdsorption.Height = 0
			btnEquilibrium.ImageIndex = 0
			pnlSectionEquil.Height = 0
			DesignKineticsTab()

			ARMControlContext = Utils.ControlContext
			oSim = ControlContext.Application.Simulation
			ReactionModelName = ControlContext.Name
			'Initialise Kinetics
			InitializeConfigureFields()

			TabReactionModel.SelectedIndex = 0 'the keyboard input will start with Kinetics

			' Removing the handler before adding it leaves exactly one subscription, however many
			' times the fields are reloaded; otherwise each reload would make the handler fire
			' once more.
			RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
			AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
			isUpToDate = True
			IsACMUpToDate = True
			isInitialising = False
			bReactionModelChanged = False

		Catch ex As System.Runtime.InteropServices.COMException
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("COM exception: " + vbNewLine + errMsg)
		Catch ex As System.Exception
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + errMsg)
        End Try
    End Sub
	Overrides Sub Delete()
		Dim ReactionModelName As String

		' Index holds the node name given at construction, so it identifies the model to remove
		' both in the script call and in Utils.
		ReactionModelName = Index

		Try

			ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "UpdateRxnModelsSet", ReactionModelName)
			Utils.RemoveReactionModel(ReactionModelName)
		Catch ex As System.Runtime.InteropServices.COMException
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("COM exception: " + vbNewLine + errMsg)
		Catch ex As System.Exception
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + errMsg)
		End Try
	End Sub
#End Region

#Region "Methods for calls from other controls"
	Public Sub UpdateACM()
		Dim drRxn As DataRow
		Try
			' Runs only when edits are pending and a context exists, so calling it repeatedly
			' after one push costs nothing.
			If Not IsACMUpToDate And ControlContext Is Nothing = False Then
				IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)

				' Compares each configured reaction's class in KinProc; for example, a reaction
				' switched from Custom to another class loses its m_CRs entry and is not pushed as
				' custom.
				For Each drRxn In TableRxnCfg.Rows
					' If the reaction type is not custom, delete m_CRs item
					If Not KinProc.RxnCfg(drRxn("IRxn")).Class = "Custom" Then
						If m_CRs.ContainsKey(drRxn("Name")) Then
							m_CRs.Remove(drRxn("Name").ToString)
						End If
					End If
				Next

				'For every m_CRs.Values items do UpdateACMCustomReaction
				For Each m_CR As CustomReaction In m_CRs.Values
					m_CR.UpdateACMCustomReaction()
				Next

				ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, _
					"NotifyFittingCase", "ReactionModel", Index)
				' Flags the top-level model for reinitialisation, writing the value only when it
				' is not already set.
				If Not BSTop.ControlContext.Reinit.value Then BSTop.ControlContext.Reinit.value = True

				IsACMUpToDate = True
				' Records that the engine now differs from the state loaded at initialisation.
				bReactionModelChanged = True
			End If
		Catch ex As System.Runtime.InteropServices.COMException
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("COM exception: " + vbNewLine + errMsg)
		Catch ex As System.Exception
			Dim errMsg As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " + vbNewLine + errMsg)
		End Try
	End Sub
	''' <summary>
	''' Used by other controls to get the same refresh that entering the form gives, and only when
	''' isUpToDate has been cleared.
	''' </summary>
	Public Sub CheckAndReInitializeFields()
		'Chk whether form is up to date and Reinitialize if not
		'Duplicates the form's on Enter event
		If Not isUpToDate Then
			InitialiseFields()
			isUpToDate = True
		End If
	End Sub
#End Region

#Region "Event Handlers"
#Region "Control Event Handlers"
#End Region
	Private Sub TabReactionModel_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabReactionModel.Selecting
		' Raised for the whole reload so that field updates made while filling the tab are treated
		' as loading.
		isInitialising = True
		If e.TabPageIndex = 0 Then
			InitializeConfigureFields()
        ElseIf e.TabPageIndex = 1 Then
            ' Tabs 1 to 3 need at least one configured reaction; with zero rows in grdKinCfg the
            ' switch is cancelled and the current tab stays, although validation and the engine
            ' update below still run.
            If grdKinCfg.Rows.Count > 0 Then
                InitializeKineticsFields()
            Else
                e.Cancel = True
            End If
        ElseIf e.TabPageIndex = 2 Then
            If grdKinCfg.Rows.Count > 0 Then
                InitializeDHRFields()
            Else
                e.Cancel = True
            End If
        ElseIf e.TabPageIndex = 3 Then
            If grdKinCfg.Rows.Count > 0 Then
                ' Sets the scientific and general number formats before the activity fields are
                ' filled.
                NumFormSci = "0.0###E+00"
                NumFormGen = "###0.####"
                ' New tables on each visit rebuild the activity grids from scratch instead of
                ' adding to old rows.
                TableActCls = New DataTable
                TableRxnAct = New DataTable
                InitializeActivityFields()
            Else
                e.Cancel = True
            End If
        End If
        Validate()
        ' Switching tabs pushes pending edits to the engine and marks it as current, so UpdateACM
        ' does nothing afterwards until this flag is cleared again.
        UpdateACM()
        IsACMUpToDate = True
        isInitialising = False
    End Sub
#End Region
End Class
