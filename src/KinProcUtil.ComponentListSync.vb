' Keeps a kinetics configuration's reactions and component names in step with a component list
' from the simulation, and loads a kinetics module from an ACM reaction-configuration structure.
' CheckComponentList finds reactions that use components outside the named list and asks the user
' before deleting them. It then stores the list name and calls UpdateKinComponents, which copies
' the list's component names into KinModule.Component. UpdateReactantsAndProducts checks each
' reaction against that stored collection, so it should run after the collection is set.
Option Strict Off
Option Explicit On
Imports ACM_NET
Imports CapeOpen
Imports System.Runtime.InteropServices

Partial Public Class KinProcUtil

#Region "Blend ComponentList code into BatchSep Kinetics"
    Public Sub CheckComponentList(ByRef ControlContext As Object, ByRef KinProc As KINPROCLib.ProcCfg, ByRef ComponentListName As String)
        Dim SimProperties As Object
        Dim ComponentList As KINPROCLib.StrColl
        Dim BadRxns As KINPROCLib.StrColl
        Dim Reaction As Object, Reactant As Object
        Dim Comp As Object, Comps As Object
        Dim Bad As Boolean
        Dim i As Short

        BadRxns = New KINPROCLib.StrColl
        ' Any failure, such as a missing simulation or an unknown list name, jumps to E99. The sub
        ' then ends silently and keeps any changes already made.
        On Error GoTo E99
        SimProperties = ControlContext.Simulation.Properties
        If Not SimProperties Is Nothing Then
            Comps = SimProperties.ComponentList(ComponentListName).Components
            ComponentList = New KINPROCLib.StrColl
            For Each Comp In Comps
                ComponentList.Add(Comp)
            Next Comp

            ' A reaction is flagged if any one of its reactants or products is missing from the
            ' list. Exit For stops checking that side once a missing name is found.
            For Each Reaction In KinProc.RxnCfg
                ' Bad is reset for each reaction, so one flagged reaction does not mark the next.
                Bad = False
                For Each Reactant In Reaction.Reactants
                    If Not InTheSet(Reactant.name, ComponentList) Then
                        Bad = True
                        Exit For
                    End If
                Next Reactant

                For Each Reactant In Reaction.Products
                    If Not InTheSet(Reactant.name, ComponentList) Then
                        Bad = True
                        Exit For
                    End If
                Next Reactant

                If Bad = True Then BadRxns.Add(Reaction.name)
            Next Reaction

            ' If the user answers No, nothing is changed: the list name is not stored and no
            ' reactions are removed.
            If BadRxns.Count > 0 Then
                If MsgBox("Reactions using components not in componentlist " & ComponentListName & " will be deleted. Continue?", vbYesNo, "ComponentList") = vbYes Then
                    KinProc.KinModule.ComponentList = ComponentListName
                    ' Names are gathered first and removed here, so RxnCfg is not changed while it
                    ' is being enumerated.
                    For i = 1 To BadRxns.Count
                        KinProc.RxnCfg.Remove(BadRxns.Item(i))
                    Next

                    UpdateKinComponents(ControlContext, KinProc, ComponentListName)
                End If
            Else
                KinProc.KinModule.ComponentList = ComponentListName
                UpdateKinComponents(ControlContext, KinProc, ComponentListName)

            End If
        End If
E99:
    End Sub

    Public Sub UpdateKinComponents(ByRef ControlContext As Object, ByRef KinProc As KINPROCLib.ProcCfg, ByRef ComponentListName As String)
        Dim ComponentList As KINPROCLib.StrColl
        Dim Comps As Object, Comp As Object

        ' There is no error handler here, so an unknown list name raises to the caller.
        Comps = ControlContext.Simulation.Properties.ComponentList(ComponentListName).Components

        ComponentList = New KINPROCLib.StrColl
        For Each Comp In Comps
            ComponentList.Add(Comp)
        Next Comp
        ' The whole component collection is replaced with a fresh StrColl rather than edited in
        ' place.
        KinProc.KinModule.Component = ComponentList
    End Sub

    Public Sub UpdateReactantsAndProducts(ByRef KinProc As KINPROCLib.ProcCfg)
        Dim Reaction As Object, Reactant As Object
        Dim RemoveReactants As KINPROCLib.StrColl, RemoveProducts As KINPROCLib.StrColl
        Dim i As Short

        RemoveReactants = New KINPROCLib.StrColl
        RemoveProducts = New KINPROCLib.StrColl

        For Each Reaction In KinProc.RxnCfg
            ' Both lists are rebuilt for each reaction, so names removed from one reaction are not
            ' removed again from the next.
            RemoveReactants = New KINPROCLib.StrColl
            RemoveProducts = New KINPROCLib.StrColl
            For Each Reactant In Reaction.Reactants
                If Not InTheSet(Reactant.name, KinProc.KinModule.Component) Then
                    RemoveReactants.Add(Reactant.name)
                End If
            Next Reactant

            ' Removal is by name and happens after the scan, for the same reason as in
            ' CheckComponentList.
            For i = 1 To CShort(RemoveReactants.Count)
                Reaction.Reactants.Remove(RemoveReactants.Item(i))
            Next i

            For Each Reactant In Reaction.Products
                If Not InTheSet(Reactant.name, KinProc.KinModule.Component) Then
                    RemoveProducts.Add(Reactant.name)
                End If
            Next Reactant

            For i = 1 To CShort(RemoveProducts.Count)
                Reaction.Products.Remove(RemoveProducts.Item(i))
            Next i

            ' Stoichiometry is rebuilt only when a reactant or product was removed. Untouched
            ' reactions keep their current coefficients.
            If RemoveReactants.Count > 0 Or RemoveProducts.Count > 0 Then
                Reaction.ConstructStoich()
            End If
        Next Reaction
    End Sub
#End Region

#Region "Reaction ACM code"

    Private Sub InitKinModule(ByRef ACMRxnCfgStruct As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim ACMComp As Object
        Dim Comp As Object
        Dim ACMActValue As Object
        Dim VC As KINPROCLib.VarColl
        Dim ActivityValue As KINPROCLib.Var
        Dim ActID As Short
        Dim TempComponents As KINPROCLib.StrColl


        KinProc.KinModule.Name = ACMRxnCfgStruct.ID.value
        ' The list name and the component names come from the same structure, so they start out
        ' consistent.
        KinProc.KinModule.ComponentList = ACMRxnCfgStruct.ComponentList.value
        ACMComp = ACMRxnCfgStruct.ComponentList.Components
        TempComponents = New KINPROCLib.StrColl
        For Each Comp In ACMComp
            TempComponents.Add(Comp)
        Next
        KinProc.KinModule.Component = TempComponents
        ACMComp = Nothing

        ' Each entry in RxnActDef is an activity name. Its value is looked up in RxnAct by that
        ' name, so names "k1" and "k2" yield two Vars.
        ACMComp = ACMRxnCfgStruct.RxnActDef.value
        VC = New KINPROCLib.VarColl

        For Each ACMActValue In ACMComp
            ActivityValue = New KINPROCLib.Var
            ActivityValue.Name = ACMActValue
            ActivityValue.Value = ACMRxnCfgStruct.RxnAct(ActivityValue.Name).value
            ActID = VC.Add(ActivityValue)
            ActivityValue = Nothing
        Next

        For ActID = 1 To VC.Count
            ACMActValue = VC(ActID).Name
        Next
        ' The activity collection is assigned as a whole, replacing any earlier activities on the
        ' module.
        KinProc.KinModule.Activity = VC
        VC = Nothing

    End Sub

#End Region

End Class
