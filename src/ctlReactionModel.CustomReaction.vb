' Keeps an editable copy of one custom reaction's variables, rate expression and rate status for
' the reaction-model control. The copy is read from the late-bound control context when it is
' built and written back by UpdateACMCustomReaction. Both directions use string paths of the form
' RxnParam("name").Custom(1)..., so UpdateRxnName must run before a write-back if the reaction was
' renamed. The enclosing control also pushes phases, active reactions and stoichiometric
' coefficients from KinProc into the context, and deletes selected rows from the variable grid.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinMaskedEdit

Imports Controls
Imports Reaction
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Runtime.InteropServices
Imports BatchSepUI.Utils

Partial Friend Class ctlReactionModel
    Inherits ATNodeControl

    Public Class CustomReaction

        ''' <summary>
        ''' Held as Object, so every Resolve, NewStringSet and .value call is late-bound, and a
        ''' missing member fails only at run time.
        ''' </summary>
        Private m_ControlContext As Object
        Private m_RxnName As String
        ''' <summary>
        ''' Keyed by variable name. Dictionary.Add throws on a repeated key, so a name can appear at
        ''' most once.
        ''' </summary>
        Private m_dicVariables As IDictionary(Of String, DefineVariable) = New Dictionary(Of String, DefineVariable)
        Private m_listTypes As IList(Of String) = New List(Of String)()
        Private m_listComponents As IList(Of String) = New List(Of String)()
        Private m_listPhases As IList(Of String) = New List(Of String)()
        Private m_Rate As String = String.Empty
        ''' <summary>
        ''' These defaults stay in place when the reaction's class is not "Custom".
        ''' </summary>
        Private m_RateExpressionStatus As String = "Not validated"

#Region "Constructor"

        ''' <summary>
        ''' Reads the context at once, so the context must already hold an entry for rxnName.
        ''' </summary>
        Public Sub New(ByVal controlContext As Object, ByVal rxnName As String)
            m_ControlContext = controlContext
            m_RxnName = rxnName
            InitialiseCustomReactionData()
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' The setter swaps in a whole new dictionary, and the helper methods below then act on
        ''' that one.
        ''' </summary>
        Public Property DicVariables() As IDictionary(Of String, DefineVariable)
            Get
                Return m_dicVariables
            End Get
            Set(ByVal value As IDictionary(Of String, DefineVariable))
                m_dicVariables = value
            End Set
        End Property

        Public Property ListTypes() As IList(Of String)
            Get
                Return m_listTypes
            End Get
            Set(ByVal value As IList(Of String))
                m_listTypes = value
            End Set
        End Property

        Public Property ListComponents() As IList(Of String)
            Get
                Return m_listComponents
            End Get
            Set(ByVal value As IList(Of String))
                m_listComponents = value
            End Set
        End Property

        Public Property ListPhases() As IList(Of String)
            Get
                Return m_listPhases
            End Get
            Set(ByVal value As IList(Of String))
                m_listPhases = value
            End Set
        End Property

        Public Property Rate() As String
            Get
                Return m_Rate
            End Get
            Set(ByVal value As String)
                m_Rate = value
            End Set
        End Property

        Public Property RateExpressionStatus() As String
            Get
                Return m_RateExpressionStatus
            End Get
            Set(ByVal value As String)
                m_RateExpressionStatus = value
            End Set
        End Property

#End Region

#Region "Methods"

#Region "DicVariables"

        Public Sub ClearUpDicVariables()
            m_dicVariables.Clear()
        End Sub

        ''' <summary>
        ''' Throws ArgumentException if the name already exists; use UpdateStructVariable to change
        ''' an existing entry.
        ''' </summary>
        Public Sub AddStructVariable(ByVal variable As String, ByVal structVariable As DefineVariable)
            m_dicVariables.Add(variable, structVariable)
        End Sub

        Public Sub RemoveStructVariable(ByVal variable As String)
            m_dicVariables.Remove(variable)
        End Sub

        ''' <summary>
        ''' Indexer assignment adds the entry when the name is absent and overwrites it otherwise.
        ''' </summary>
        Public Sub UpdateStructVariable(ByVal variable As String, ByVal structVariable As DefineVariable)
            m_dicVariables(variable) = structVariable
        End Sub

#End Region

        Private Sub InitialiseCustomReactionData()
            Dim structVariable As DefineVariable
            Dim customVar As Object = Nothing
            Dim oNewRxn As String = String.Empty
            Dim oNewVar As String = String.Empty

            ' For a reaction named R1 this resolves RxnParam("R1").RxnClass.
            Dim rxnModel As String = "RxnParam(" + ControlChars.Quote + m_RxnName + ControlChars.Quote + ")" + ".RxnClass"
            Dim oRxnClass As Object = m_ControlContext.Resolve(rxnModel)
            ' Only custom reactions load variables and rate data; any other class leaves the
            ' dictionary empty.
            If oRxnClass.value = "Custom" Then

                oNewRxn = "RxnParam(" + ControlChars.Quote + m_RxnName + ControlChars.Quote + ")" + ".Custom(1)"
                ' Always reads the first custom block, Custom(1), the same block that
                ' UpdateACMCustomReaction writes.
                For Each variable As String In m_ControlContext.Resolve(oNewRxn + ".VarNameList").value
                    oNewVar = oNewRxn + ".CustomVars(" + ControlChars.Quote + variable + ControlChars.Quote + ")"
                    customVar = m_ControlContext.Resolve(oNewVar)

                    structVariable = New DefineVariable()
                    With structVariable
                        .Type = (customVar.VarType.value)
                        .Component = (customVar.VarComp.value)
                        .Equation = (customVar.VarEqn.value)
                        ' Value is read only for reaction parameters; for other types it stays
                        ' Nothing.
                        If .Type = "Reaction Parameter" Then
                            .Value = (customVar.VarValue.value)
                        End If
                        .Units = (customVar.VarUnits.value)
                    End With
                    ' A name repeated in VarNameList would make this Add throw and abort
                    ' construction.
                    m_dicVariables.Add(variable, structVariable)
                Next

                m_Rate = m_ControlContext.Resolve(oNewRxn + ".RateExpression").value
                m_RateExpressionStatus = m_ControlContext.Resolve(oNewRxn + ".RateExpressionStatus").value

            End If

            ' Get dummy custom variable data
            Dim oDummyCustomVar As Object = m_ControlContext.Resolve("DummyCustomVar")
            ' The choice lists come from DummyCustomVar's valid values, not from the reaction. The
            ' Contains checks drop repeats and keep first-seen order.
            If oDummyCustomVar IsNot Nothing Then
                For Each [type] As String In oDummyCustomVar.VarType.ValidValues
                    If Not m_listTypes.Contains([type]) Then m_listTypes.Add([type])
                Next

                For Each component As String In oDummyCustomVar.VarComp.ValidValues
                    If Not m_listComponents.Contains(component) Then m_listComponents.Add(component)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the whole cached state back, overwriting the reaction's variable list, each
        ''' variable's fields, its active components and its rate data.
        ''' </summary>
        Public Sub UpdateACMCustomReaction()

            Dim oNewRxn As String = "RxnParam(" + ControlChars.Quote + m_RxnName + ControlChars.Quote + ")" + ".Custom(1)"
            ' Reaction-level path, used only for ActiveComps; oNewRxn addresses the Custom(1)
            ' block.
            Dim oNewVar As String = "RxnParam(" + ControlChars.Quote + m_RxnName + ControlChars.Quote + ")"
            Dim activeVar As String = String.Empty

            Dim customVar As Object = Nothing
            Dim activeComps As Object = m_ControlContext.NewStringSet()
            Dim validVariables As Object = m_ControlContext.NewStringSet()
            For Each variable As String In DicVariables.Keys
                validVariables.AddValues(variable)
            Next
            ' The name list is replaced before the loop below resolves a CustomVars entry for each
            ' of those names.
            m_ControlContext.Resolve(oNewRxn + ".VarNameList").value = validVariables

            For Each variable As KeyValuePair(Of String, DefineVariable) In DicVariables
                activeVar = oNewRxn + ".CustomVars(" + ControlChars.Quote + variable.Key + ControlChars.Quote + ")"
                customVar = m_ControlContext.Resolve(activeVar)
                customVar.VarType.value = variable.Value.Type
                ' Component is written only for Concentration variables, and only those components
                ' are collected into ActiveComps.
                If String.Compare(variable.Value.Type, "Concentration") = 0 Then
                    ' In VB, Nothing <> "" is False, so an unset Component is skipped just like an
                    ' empty one.
                    If variable.Value.Component <> "" Then
                        customVar.VarComp.value = variable.Value.Component
                        activeComps.AddValues(variable.Value.Component)
                    End If
                End If
                ' Equation is written only for Intermediate Variable entries that have a non-empty
                ' equation.
                If String.Compare(variable.Value.Type, "Intermediate Variable") = 0 Then
                    If variable.Value.Equation <> "" Then
                        customVar.VarEqn.value = variable.Value.Equation
                    End If
                End If
                ' Applies to any type that has a value. CDbl throws on non-numeric text, which
                ' stops the loop and leaves earlier variables already written to the context.
                If variable.Value.Value <> String.Empty Then
                    customVar.VarValue.value = CDbl(variable.Value.Value)
                End If
                customVar.VarUnits.value = variable.Value.Units
            Next

            ' Replaces the reaction's active components with only those gathered from the
            ' Concentration variables.
            m_ControlContext.Resolve(oNewVar + ".ActiveComps").value = activeComps
            m_ControlContext.Resolve(oNewRxn + ".RateExpression").value = m_Rate
            m_ControlContext.Resolve(oNewRxn + ".RateExpressionStatus").value = m_RateExpressionStatus

        End Sub

        ''' <summary>
        ''' Changes only the name used to build later paths; nothing is renamed in the context.
        ''' </summary>
        Public Sub UpdateRxnName(ByVal newName As String)
            m_RxnName = newName
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Every field is text; Value is converted with CDbl only when it is written to the context.
    ''' </summary>
    Public Structure DefineVariable
        Public [Type] As String
        Public Component As String
        Public Equation As String
        Public Value As String
        Public Units As String
    End Structure

    Public Delegate Sub ValidChangedEventHandler(sender As ctlABSForm)
    Public Delegate Sub PageValidChangedEventHandler(sender As TabPage, state As Boolean)

#Region "Update ControlContext"

    ''' <summary>
    ''' Rebuilds the context's phase and stoichiometry data from KinProc. It sets the active phases,
    ''' updates concentration type and sparse stoich, clears active reactions for pairs that have no
    ''' stoich entry, then sets active reactions and coefficients for each stoich entry.
    ''' </summary>
    Private Sub UpdateACMRxnPhase()
        Dim activePhases As Object
        activePhases = ControlContext.NewStringSet

        'Put active phases from grid to ACM
        Dim iRxn As Integer
        ' RxnCfg is walked with 1-based indexes from 1 to Count.
        For iRxn = 1 To KinProc.RxnCfg.Count
            With KinProc.RxnCfg.Item(iRxn)
                activePhases.AddValues(.Phase)
            End With
        Next iRxn
        ControlContext.ActivePhase.value = activePhases

        'Update concentration type
        IKinProcUtil.UpdateConcType(ControlContext, KinProc)

        'Update sparse stoich
        IKinProcUtil.GetSparseStoich(ControlContext, KinProc)

        ' Update variables
        Dim sPhase As String
        Dim sComp As String
        Dim varActiveComps As Object
        Dim activeComps As Object
        Dim rxnCfg As KINPROCLib.Stoich
        ' This set is never filled, so assigning it empties ActiveRxn for every phase and
        ' component pair that has no stoich entry.
        varActiveComps = ControlContext.NewStringSet
        activeComps = ControlContext.ComponentList.Components
        For Each sPhase In activePhases
            For Each sComp In activeComps
                Dim bComFound As Boolean = False
                ' Scans all of Stoich for every phase and component pair without stopping early.
                ' For example, 2 phases, 5 components and 10 entries make 100 comparisons.
                For Each rxnCfg In KinProc.Stoich
                    Dim rxnComp As String = rxnCfg.[Component]
                    Dim rxnPhase As String = rxnCfg.Phase
                    If rxnComp = sComp And rxnPhase = sPhase Then
                        bComFound = True
                    End If
                Next
                If Not bComFound Then
                    ControlContext.CStoich(sPhase, sComp).ActiveRxn.value = varActiveComps
                End If
            Next
        Next

        'Put active rxns from grid to ACM
        Dim activeRxns As Object
        activeRxns = ControlContext.NewStringSet
        For Each rxnCfg In KinProc.Stoich
            sComp = rxnCfg.[Component]
            sPhase = rxnCfg.Phase

            ' A fresh set for each stoich entry keeps one pair's reactions out of the next; the
            ' set created above is never used.
            activeRxns = ControlContext.NewStringSet
            For Each var As KINPROCLib.Var In rxnCfg.ActiveRate
                activeRxns.AddValues(var.Name)
            Next var

            ControlContext.CStoich(sPhase, sComp).ActiveRxn.value = activeRxns

            ' Put coefficients into ACM
            For Each var1 As KINPROCLib.Var In rxnCfg.ActiveRate
                ' Coefficients are keyed by reaction name, matching the names just placed in
                ' ActiveRxn.
                ControlContext.CStoich(sPhase, sComp).coef(var1.Name).value = var1.Value
            Next var1

        Next rxnCfg
    End Sub

#End Region

    Private Sub btnCustomDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomDelete.Click
        Try
            With grdDefineVariables
                ' A message appears only when nothing at all is selected; a selection of only
                ' cells or columns deletes nothing.
                If .Selected.Rows.Count = 0 AndAlso .Selected.Columns.Count = 0 AndAlso .Selected.Cells.Count = 0 Then
                    Utils.ABMMsgBox("Please select a row to delete.")
                ElseIf .Selected.Rows.Count > 0 Then
                    .PerformAction(UltraGridAction.DeleteRows)
                End If
            End With
        Catch ex As Exception
            ' Any failure is shown to the user with its message, source and stack trace instead of
            ' propagating.
            Dim sMsg As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & sMsg)
        End Try
    End Sub

End Class
