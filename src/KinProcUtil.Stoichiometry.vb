' Moves reaction and stoichiometry data between a late-bound Target object and KINPROCLib process
' configurations. PutKinGrp refills a KinGrp's parameter and variable sets from the numeric items
' of a collection, keying each item by the part of its path that follows a given prefix.
' GetStoichExp copies each phase's reaction reversibility and per-component rate coefficients from
' Target into KinProc, then uses a scratch ProcCfg's Revert to carry user-set exponential
' stoichiometry onto KinProc's reactions. GetSparseStoich rebuilds KinProc.Stoich one phase at a
' time by grouping reactions by phase and calling Convert. InitKinCls picks a seed reaction for a
' class before calling PutKinClsVar and InitClsVarSet.
#Region " Imports "

Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinChart

#End Region

Partial Public Class KinProcUtil
#Region "Private Methods"

    Private Sub PutKinGrp(ByRef varobj As Object, ByRef path As String, ByRef VarGrp As KINPROCLib.KinGrp)
        Dim varpath, varvalue As Object, varUnit As String, itemcount, strcomp_Renamed, thisitem, VarType_Renamed, lenpath As Short
        ' All three sets are emptied first, so after the call the group holds only items from the
        ' current collection.
        VarGrp.Param.RemoveAll()
        VarGrp.Eqn.RemoveAll()
        VarGrp.Var.RemoveAll()
        Dim tmpPath As String
        ' This copy of path without double quotes is the fallback prefix when item paths store the
        ' prefix unquoted.
        tmpPath = Replace(path, """", "", , , CompareMethod.Text)
        itemcount = varobj.count
        For thisitem = 1 To itemcount
            varpath = varobj.item(thisitem).getpath
            varvalue = varobj.item(thisitem).value
            VarType_Renamed = VarType(varvalue)
            lenpath = Len(path)
            ' Only Integer, Single and Double values (VarType 3, 4, 5) are copied; items of any
            ' other type are skipped.
            If VarType_Renamed = 5 Or VarType_Renamed = 4 Or VarType_Renamed = 3 Then
                ' InStrRev finds the last case-insensitive match of the prefix, and Mid then keeps
                ' the text after it. For example, with varpath "A.B.K1" and path "A.B.", the match
                ' is at 1, lenpath is 4 and Mid(varpath, 5) gives "K1".
                strcomp_Renamed = InStrRev(UCase(varpath), UCase(path), , 1)
                If strcomp_Renamed = 0 Then
                    strcomp_Renamed = InStrRev(UCase(varpath), UCase(tmpPath), , 1)
                    If strcomp_Renamed <> 0 Then lenpath = Len(tmpPath)
                End If
                varpath = Mid(varpath, strcomp_Renamed + lenpath)
                If varobj.item(thisitem).IsParameter Then 'add values to basecase
                    ' Resume Next stays in force for the rest of the method, so a failed unit
                    ' lookup, value read or AddVar skips that step silently instead of stopping
                    ' the loop.
                    On Error Resume Next
                    varUnit = varobj.item(thisitem).Units
                    ' StrComp is nonzero for any non-empty unit, which then fetches the value
                    ' expressed in that unit.
                    If StrComp(varUnit, "", 1) Then
                        varvalue = varobj.item(thisitem).value(varUnit)
                    Else
                        varvalue = varobj.item(thisitem).value
                    End If
                    Call VarGrp.Param.AddVar(varpath, varvalue)
                    ' The unit is set through the key just added, so it must match the varpath
                    ' passed to AddVar.
                    VarGrp.Param.item(varpath).Unit = CStr(varUnit)
                Else 'add variables to basecase
                    On Error Resume Next
                    varUnit = varobj.item(thisitem).Units
                    If StrComp(varUnit, "", 1) Then
                        varvalue = varobj.item(thisitem).value(varUnit)
                    Else
                        varvalue = varobj.item(thisitem).value
                    End If
                    Call VarGrp.Var.AddVar(varpath, varvalue)
                    VarGrp.Var.item(varpath).Unit = CStr(varUnit)
                End If
            End If
        Next thisitem
    End Sub
    Private Sub GetStoichExp(ByRef Target As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim numrxn, thiscomp, thisphase, a As Object, RxnName, thisrate As String
        Dim thisStoich As KINPROCLib.Stoich, LclStoich As KINPROCLib.Stoich
        Dim Coeff As Double, Symbol As Object
        Dim LclRxn As KINPROCLib.Rxn, dum As Object, AllRxns As KINPROCLib.RxnCollection
        Dim LclKinProc As KINPROCLib.ProcCfg, AllPhase As Object
        ' Nothing is written when Target reports zero reactions.
        If Target.NRxn.value <> 0 Then
            AllPhase = Target.ActivePhase.value
            For Each thisphase In AllPhase
                ' A fresh local configuration per phase holds only that phase's reactions and
                ' coefficients for the Revert step.
                LclKinProc = New KINPROCLib.ProcCfg
                For a = 1 To Target.NRxn.value
                    LclRxn = New KINPROCLib.Rxn
                    RxnName = Target.RxnList(a).value
                    LclRxn.Name = RxnName
                    ' The reaction is reversible only when the flag equals "Yes", ignoring case.
                    If StrComp(Target.RxnParam(RxnName).Reversible.value, "Yes", 1) = 0 Then 'Add Reaction to LclKinProc and Reverse if necessary
                        LclRxn.Reversible = True
                    Else
                        LclRxn.Reversible = False
                    End If
                    dum = LclKinProc.RxnCfg.AddRxn(LclRxn)
                Next a
                For a = 1 To KinProc.KinModule.Component.Count 'Initialize active rate expressions
                    Symbol = KinProc.KinModule.Component.item(a)
                    ' Each component gets a stoich entry in both KinProc and the local copy, and
                    ' both receive the same coefficients.
                    thisStoich = KinProc.Stoich.Add(CStr(Symbol))
                    thisStoich.Phase = CStr(thisphase)
                    LclStoich = LclKinProc.Stoich.Add(CStr(Symbol))
                    LclStoich.Phase = CStr(thisphase)
                    numrxn = Target.CStoich(thisphase, Symbol).ActiveRxn.value
                    For thiscomp = 1 To numrxn.count
                        thisrate = numrxn.item(thiscomp)
                        Coeff = Target.CStoich(thisphase, Symbol).coef(thisrate).value
                        thisStoich.ActiveRate.AddVar(thisrate, Coeff)
                        LclStoich.ActiveRate.AddVar(thisrate, Coeff)
                    Next thiscomp
                Next a
                ' Reactions that come back from Revert with a non-empty Stoic have it copied onto
                ' the reaction of the same name in KinProc.
                AllRxns = LclKinProc.Revert
                For Each LclRxn In AllRxns 'add user specified exponential stoichiometry
                    If LclRxn.Stoic <> "" Then KinProc.RxnCfg.item(LclRxn.Name).Stoic = LclRxn.Stoic
                Next LclRxn
            Next thisphase
        End If
    End Sub

#End Region

#Region "Public Methods"

    Public Sub GetSparseStoich(ByVal Target As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim a As Object
        Dim AllPhase As Object
        AllPhase = Target.NewStringSet
        On Error Resume Next
        Dim AllStoich As KINPROCLib.StoichColl
        Dim SrcStoich, NewStoich As KINPROCLib.Stoich
        Dim thisphase As Object
        Dim LclRxn As KINPROCLib.Rxn
        Dim LclKinProc As KINPROCLib.ProcCfg
        For a = 1 To KinProc.RxnCfg.Count
            AllPhase.AddValues(KinProc.RxnCfg.item(a).Phase)
        Next a
        On Error GoTo 0
        ' The existing stoichiometry is cleared, so it ends up holding only the entries that
        ' Convert produces per phase.
        KinProc.Stoich.RemoveAll()
        For Each thisphase In AllPhase
            LclKinProc = New KINPROCLib.ProcCfg
            For Each LclRxn In KinProc.RxnCfg
                ' A reaction joins the phase group when its Phase matches, ignoring case.
                If StrComp(LclRxn.Phase, CStr(thisphase), 1) = 0 Then
                    LclKinProc.RxnCfg.AddRxn(LclRxn)
                End If
            Next LclRxn
            AllStoich = LclKinProc.Convert
            For Each SrcStoich In AllStoich
                NewStoich = KinProc.Stoich.Add(SrcStoich.Component)
                NewStoich.Phase = CStr(thisphase)
                NewStoich.Component = SrcStoich.Component
                NewStoich.ActiveRate = SrcStoich.ActiveRate
            Next SrcStoich
        Next thisphase
    End Sub

#End Region

#Region "Private Methods"

    Private Sub InitKinCls(ByRef Target As Object, ByRef ICls As Short, ByRef Class_Renamed As KINPROCLib.KinCls, ByRef RxnSeed As String, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim AllRxns As Short, RxnNum As Short, strComp2 As String
        strComp2 = Class_Renamed.Name
        AllRxns = KinProc.RxnCfg.Count
        ' RxnSeed becomes the name of the first reaction whose Class matches, ignoring case; if
        ' none matches, the caller's incoming value is kept.
        For RxnNum = 1 To AllRxns
            If StrComp(KinProc.RxnCfg.item(RxnNum).[Class], strComp2, 1) = 0 Then
                RxnSeed = KinProc.RxnCfg.item(RxnNum).Name
                Exit For
            End If
        Next RxnNum
        Call PutKinClsVar(Target, ICls, Class_Renamed, RxnSeed)
        Call InitClsVarSet(Class_Renamed)
    End Sub

#End Region
End Class
