Imports System.Runtime.InteropServices
Imports System.Math


Partial Public Class KinProcUtil

	''' <summary>
	''' Copies the whole KinProc setup into ACMRxnCfgStruct. Any exception inside the Try ends the
	''' copy at that point and is reported to the user, so the structure can be left
	''' partly updated.
	''' </summary>
	Public Sub UpdateACMFromKinProc(ByVal ACMRxnCfgStruct As Object, ByRef KinProc As KINPROCLib.ProcCfg)
		Dim i As Short
		Dim Pos As Short
		Dim DataSet As Object
		Dim RxnCls As String
        Dim ClsNum As Short
		Dim SubSetStoich As KINPROCLib.Stoich
		Dim Comp As String
        Dim Phase As String
        Dim TmpKinCls As KINPROCLib.KinCls
		Dim TmpVar As KINPROCLib.Var
		Dim TmpRxn As KINPROCLib.Rxn
		Dim ActiveCls As KINPROCLib.StrColl
        Dim PhaseSet As Object
		Dim AllComponents As Object
		Dim TmpComp As Object
        Dim TmpPhase As Object
		' This is created outside the Try, so a failure here reaches the caller instead of being
		' swallowed. The same empty set is reused to clear RxnSet and unused stoich entries.
		Dim EmptySet As Object = ACMRxnCfgStruct.NewStringSet
		Dim StoichFound As Boolean

		Try
            If KinProc.RxnCfg.Count = 0 Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NRxn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ACMRxnCfgStruct.NRxn.value = 0
                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NCls. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ACMRxnCfgStruct.NCls.value = 0
                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NConcType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ACMRxnCfgStruct.NConcType.value = 0
                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnSet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ACMRxnCfgStruct.RxnSet.value = EmptySet
                Exit Sub
            End If

			'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NewStringSet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            PhaseSet = ACMRxnCfgStruct.NewStringSet
			For i = 1 To KinProc.RxnCfg.Count
				'UPGRADE_WARNING: Couldn't resolve default property of object PhaseSet.AddValues. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                PhaseSet.AddValues(KinProc.RxnCfg.Item(i).Phase)
			Next i
            'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.ComponentList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ACMRxnCfgStruct.ComponentList.value = KinProc.KinModule.ComponentList
			'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.DisableIncrementalUpdate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ACMRxnCfgStruct.DisableIncrementalUpdate()

			'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NRxn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ACMRxnCfgStruct.NRxn.value = KinProc.RxnCfg.Count
			' The classes are written in ActiveCls order, 1 to Count. The class index stored in
			' RxnCls refers to this order.
			ActiveCls = KinProc.ActiveCls
			'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NCls. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ACMRxnCfgStruct.NCls.value = ActiveCls.Count
			For i = 1 To ActiveCls.Count
				'UPGRADE_WARNING: Couldn't resolve default property of object ActiveCls(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ACMRxnCfgStruct.ActiveCls(i).value = ActiveCls(i)
			Next i

			DataSet = ACMRxnCfgStruct.NewStringSet
			For Each TmpRxn In KinProc.RxnCfg
				'UPGRADE_WARNING: Couldn't resolve default property of object DataSet.AddValues. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DataSet.AddValues(TmpRxn.Name)
			Next TmpRxn
			'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnSet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ACMRxnCfgStruct.RxnSet.value = DataSet

			For i = 1 To KinProc.RxnCfg.Count
				RxnCls = KinProc.RxnCfg.Item(i).Class
				' A class may carry a numeric suffix after the first dash: "GLHHW-2" gives ClsNum
				' 2, and a class with no dash gives 1. A suffix that is not a number, or is above
				' 32767, makes CShort throw and ends the copy.
				Pos = InStr(RxnCls, "-")
				If Pos = 0 Then
					ClsNum = 1
				Else
					ClsNum = CShort(Mid(RxnCls, Pos + 1))
					RxnCls = Mid(RxnCls, 1, Pos - 1)
				End If


				' The lookup uses the full class text, suffix included. The result is a position
				' in ActiveCls, so it depends on the order written above.
				Pos = IndexInTheSet(KinProc.RxnCfg(i).Class, KinProc.ActiveCls)
				'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnCls. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ACMRxnCfgStruct.RxnCls(KinProc.RxnCfg(i).Name, 1).value = Pos
				'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnCls. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ACMRxnCfgStruct.RxnCls(KinProc.RxnCfg(i).Name, 2).value = ClsNum
			Next i

			' RxnList keeps the RxnCfg order, so position i here is reaction i in KinProc.
			For i = 1 To KinProc.RxnCfg.Count
				'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnList(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ACMRxnCfgStruct.RxnList(i).value = KinProc.RxnCfg(i).Name
			Next i

            'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.ActivePhase. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ACMRxnCfgStruct.ActivePhase.value = PhaseSet

			Call UpdateConcType(ACMRxnCfgStruct, KinProc)

			Call GetSparseStoich(ACMRxnCfgStruct, KinProc)

			'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.ComponentList.Components. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			AllComponents = ACMRxnCfgStruct.ComponentList.Components
            ' Each phase and component pair that no stoich entry uses gets an empty reaction set,
            ' so it does not keep reactions from an earlier setup. The pairs that are used are
            ' written in the next loop.
            For Each TmpPhase In PhaseSet
                For Each TmpComp In AllComponents
                    StoichFound = False
                    For Each SubSetStoich In KinProc.Stoich
                        Comp = SubSetStoich.Component
                        Phase = SubSetStoich.Phase
                        ' The inner loop scans every stoich entry and does not stop at the first
                        ' match. Component and phase must match exactly.
                        If Comp = TmpComp And Phase = TmpPhase Then StoichFound = True
                    Next SubSetStoich

                    If StoichFound = False Then
                        ACMRxnCfgStruct.CStoich(TmpPhase, TmpComp).ActiveRxn.value = EmptySet
                    End If
                Next TmpComp
            Next TmpPhase

			DataSet = ACMRxnCfgStruct.NewStringSet
			For Each SubSetStoich In KinProc.Stoich
				Comp = SubSetStoich.Component
                Phase = SubSetStoich.Phase
				' A new set is made for each stoich entry, so rate names from one component never
				' carry into the next.
				DataSet = ACMRxnCfgStruct.NewStringSet
                For Each TmpVar In SubSetStoich.ActiveRate
                    'UPGRADE_WARNING: Couldn't resolve default property of object DataSet.AddValues. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DataSet.AddValues(TmpVar.Name)
                Next TmpVar

                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.CStoich. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object TmpStoich.ActiveRxn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ACMRxnCfgStruct.CStoich(Phase, Comp).ActiveRxn.value = DataSet

                ' The coefficients are written after ActiveRxn, so each rate name used as a key is
                ' already in that entry's reaction set.
                For Each TmpVar In SubSetStoich.ActiveRate
                    'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.CStoich(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.CStoich().coef. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    ACMRxnCfgStruct.CStoich(Phase, Comp).coef(TmpVar.Name).value = TmpVar.Value
                Next TmpVar
			Next SubSetStoich

            'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.EnableIncrementalUpdate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ACMRxnCfgStruct.EnableIncrementalUpdate()

            ' Class parameters are written between the two blocks that run with incremental update
            ' disabled.
            For i = 1 To KinProc.ActiveCls.Count
                RxnCls = KinProc.ActiveCls.Item(i)
                ' This case-insensitive test matches only a bare "GLHHW", whose class is kept
                ' under "GLHHW-1". Other names, including "GLHHW-2", are looked up unchanged.
                If StrComp("GLHHW", RxnCls, CompareMethod.Text) = 0 Then
			        RxnCls = RxnCls & "-1"
			    End If
                TmpKinCls = KinProc.KinModule.KinCls.Item(RxnCls)
				Call UpdateClsParam(ACMRxnCfgStruct, TmpKinCls)
			Next i

            'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.DisableIncrementalUpdate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ACMRxnCfgStruct.DisableIncrementalUpdate()

			'UPGRADE_WARNING: Couldn't resolve default property of object DataSet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NewStringSet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            DataSet = ACMRxnCfgStruct.NewStringSet

			For i = 1 To KinProc.KinModule.Activity.Count
				'UPGRADE_WARNING: Couldn't resolve default property of object DataSet.AddValues. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DataSet.AddValues(KinProc.KinModule.Activity(i).Name)
			Next i
            'UPGRADE_WARNING: Couldn't resolve default property of object DataSet.count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnActDef. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ACMRxnCfgStruct.RxnActDef.value = DataSet
            ' This relies on DataSet keeping the activity names in insertion order with none
            ' dropped, so that item(i) lines up with Activity(i).
            For i = 1 To DataSet.count
                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnAct(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object DataSet.item. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.RxnAct(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ACMRxnCfgStruct.RxnAct(DataSet.item(i)).value = KinProc.KinModule.Activity(i).Value
            Next i

			' Each reaction gets its own activity set, and a reaction with an empty ActivityList
			' gets an empty set.
			For Each TmpRxn In KinProc.RxnCfg
                'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.NewStringSet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DataSet = ACMRxnCfgStruct.NewStringSet
				For i = 1 To TmpRxn.ActivityList.Count
					'UPGRADE_WARNING: Couldn't resolve default property of object DataSet.AddValues. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					DataSet.AddValues(TmpRxn.ActivityList(i))
				Next i
				'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.ActiveAct. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ACMRxnCfgStruct.ActiveAct(TmpRxn.Name).value = DataSet
			Next TmpRxn

			'UPGRADE_WARNING: Couldn't resolve default property of object ACMRxnCfgStruct.EnableIncrementalUpdate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ACMRxnCfgStruct.EnableIncrementalUpdate()

			' Reaction parameters are written only after the activity sets and the class
			' parameters are in place, with incremental update enabled.
			For Each TmpRxn In KinProc.RxnCfg
                Call UpdateRxnParam(ACMRxnCfgStruct, TmpRxn)
            Next TmpRxn

            For Each TmpRxn In KinProc.RxnCfg
                ' Only a class equal to "LHHW", ignoring case, is tagged. A class such as "LHHW-2"
                ' is not.
                If StrComp("LHHW", TmpRxn.Class, CompareMethod.Text) = 0 Then
                    TagKadsCoef(TmpRxn.NDRxn, "LHHW(1)")
                End If
            Next TmpRxn

            For Each TmpKinCls In KinProc.KinModule.KinCls
                ' This matches the "-1" name given to a bare GLHHW class above, so only that class
                ' has its adsorption coefficients tagged.
                If StrComp("GLHHW-1", TmpKinCls.Name, CompareMethod.Text) = 0 Then
                    TagKadsCoef(TmpKinCls.NDCls, "GLHHW(1)")
                End If
            Next TmpKinCls


        Catch ex As Exception
            Try
                ACMRxnCfgStruct.EnableIncrementalUpdate()
            Catch
            End Try
            Utilities.ABMDlgMsgBox(ex.Message)
        End Try

	End Sub

End Class
