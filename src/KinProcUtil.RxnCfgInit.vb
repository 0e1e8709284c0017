' Builds the reaction configuration of a KINPROCLib ProcCfg from a late-bound Target object, and
' copies kinetic variables into reaction and class data. InitRxnCfg walks Target's reaction list
' in order and fills one Rxn per entry from its RxnParam block. It passes each Rxn to PutKinRxnVar
' before adding it to KinProc.RxnCfg, and calls GetStoichExp once after the loop. PutKinClsVar and
' PutKinRxnVar share one pattern: look up a parameter block with errors suppressed, and if it is
' found, hand its variables matching "~" to PutKinGrp under a path prefix.
Imports System.Math
Imports System.Array
Imports System.Type
Imports Infragistics.Win.UltraWinGrid


Partial Public Class KinProcUtil
    
    Private Sub InitRxnCfg(ByRef Target As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim NRxn As Short
        Dim IRxn As Short
        Dim Rxn As KINPROCLib.Rxn
        Dim Rate As String
        Dim ClassRate As String
        Dim KA As Object
        Dim Activity As String
        Dim ActivityList As KINPROCLib.StrColl
        Dim Index As Short
        Dim ActIndex As Short
        
        NRxn = Target.NRxn.value
        ' Reactions are read by 1-based index up to Target.NRxn; when NRxn is 0 no reaction is
        ' added, but GetStoichExp still runs.
        For IRxn = 1 To NRxn
            Rxn = New KINPROCLib.Rxn
            Rate = Target.RxnList(IRxn).value
            Rxn.Name = Rate
            ClassRate = Target.RxnParam(Rate).RxnClass.value
            Rxn.Class = ClassRate
            Rxn.RBasis.Name = Target.RxnParam(Rate).RBasis.value
            Rxn.CBasis.Name = Target.RxnParam(Rate).CBasis.value
            Rxn.Phase = Target.RxnParam(Rate).Phase.value
            Rxn.Status = Target.RxnParam(Rate).Status.value
            Rxn.KMethod = Target.RxnParam(Rate).KMethod.value
            Rxn.KeqMethod = Target.RxnParam(Rate).KeqMethod.value
            ' Compare mode 1 is textual, so "yes" or "YES" also mark the reaction reversible, and
            ' any other value gives False.
            If StrComp(Target.RxnParam(Rate).Reversible.value, "Yes", 1) = 0 Then
                Rxn.Reversible = True
            Else
                Rxn.Reversible = False
            End If
            Rxn.dHOpt = Target.RxnParam(Rate).dHOpt.value
            Rxn.Phase_dH = Target.RxnParam(Rate).Phase_dH.value
            Rxn.RateUnitVol = Target.RxnParam(Rate).RateUnitVol.value
            Rxn.RateUnitCatWt = Target.RxnParam(Rate).RateUnitCatWt.value
            Rxn.PresUnit = Target.RxnParam(Rate).PresUnit.value
            Rxn.RevParamCalc = Target.RxnParam(Rate).RevParamCalc.value
            KA = Target.ActiveAct(Rate).value
            ActivityList = New KINPROCLib.StrColl
            Activity = ""
            ' Each activity is stored in the collection and appended behind a ", " separator, so
            ' items A and B first build ", A, B".
            For ActIndex = 1 To KA.count
                Index = ActivityList.Add(KA.item(ActIndex))
                Activity = Activity & ", " & KA.item(Index)
            Next ActIndex
            Rxn.ActivityList = ActivityList
            ' A start of 1, a count of 1 and text compare strip only the leading separator,
            ' turning ", A, B" into "A, B"; with no activities the string stays empty.
            Rxn.Activity = Replace(Activity, ", ", "", 1, 1, 1)
            PutKinRxnVar(Target, Rxn)
            Index = KinProc.RxnCfg.AddRxn((Rxn))
        Next IRxn
        Call GetStoichExp(Target, KinProc)
    End Sub
    
    Private Sub PutKinClsVar(ByRef Target As Object, ByRef ICls As Short, ByRef Class_Renamed As KINPROCLib.KinCls, ByRef RxnSeed As String)
        Dim K As Object
        Dim Varx As Object
        Dim Name As String
        Dim Pfx As String
        Dim IPos As Short
        Dim IOff As Short
        
        Name = Class_Renamed.Name
        ' A hyphen suffix selects the instance index, so "LHHW-2" resolves "LHHW(2)", while a name
        ' without a hyphen uses index 1. CShort runs before error trapping is on, so a non-numeric
        ' suffix raises an error to the caller.
        IPos = InStr(Name, "-")
        If IPos = 0 Then
            IOff = 1
        Else
            IOff = CShort(Mid(Name, IPos + 1))
            Name = Mid(Name, 1, IPos - 1)
        End If

        On Error Resume Next
            K = Target.ClsParam(ICls).resolve(Name & "(" & CStr(IOff) & ")")
        On Error GoTo 0
        ' A failed lookup leaves K as Nothing, and the class block is skipped.
        If K Is Nothing = False Then
            Varx = K.FindMatchingVariables("~")
            Pfx = "ClsParam(" & CStr(ICls) & ")."
            Call PutKinGrp(Varx, Pfx, Class_Renamed.NDCls)
        End If

        ' Clearing K stops a result from the class lookup from being taken as a found reaction
        ' block if the RxnParam lookup fails.
        K = Nothing
        On Error Resume Next
            K = Target.RxnParam(RxnSeed)
        On Error GoTo 0
        If K Is Nothing = False Then
            Varx = K.FindMatchingVariables("~")
            ' The seed name is quoted inside the prefix, e.g. RxnParam("R1")., the same form
            ' PutKinRxnVar builds.
            Pfx = "RxnParam(""" & RxnSeed & """)."
            Call PutKinGrp(Varx, Pfx, Class_Renamed.NDRxn)
        End If
    End Sub
    
    Private Sub PutKinRxnVar(ByRef Target As Object, ByRef Rxn As KINPROCLib.Rxn)
        Dim K As Object
        Dim Varx As Object
        Dim Name As Object
        Dim Rate As Object
        Dim Pfx As String
        
        Name = Rxn.Name
        Rate = Rxn.Class
        On Error Resume Next
            K = Target.RxnParam(Name)
        On Error GoTo 0

        Pfx = "RxnParam(""" & Name & """)."
        ' A missing RxnParam entry is tolerated, and no variables are copied.
        If K Is Nothing = False Then
            Varx = K.FindMatchingVariables("~")
            Call PutKinGrp(Varx, Pfx, Rxn.NDRxn)
        End If
    End Sub
    
    Private Sub InitClsVarSet(ByRef Cls As KINPROCLib.KinCls)
        Dim Varx As KINPROCLib.VarColl
        Dim I As Short
        Dim Ix As Short
        Dim V As KINPROCLib.Var
        Dim TmpStr As String
        Dim IPos As Short
        Dim KPos As Short
        ' The parameters for cell 1 of the LHHW expoential term are not the real parameter values but are read-only place
        ' holders.
        '   NumExp = 0 (0 exponentials in this term), except Exponent("*")
        '   Coefficients of exponentials all = 1
        '   Exponential coefficients KAdsCoef(1,i) = 0 -- since they only appear in cell 1, and cell 1 has no exponentials here.
        Varx = New KINPROCLib.VarColl
        ' Only variables whose names contain no parenthesis are kept, so indexed entries are
        ' dropped before the fixed placeholders are added.
        For Each V In Cls.NDRxn.Var
            IPos = InStr(V.Name, "(")
            KPos = InStr(UCase(V.Name), UCase("LHHW(1).KAdsCoef("))
            If IPos = 0 And KPos = 0 Then Ix = Varx.Add(V)
        Next
        TmpStr = "Exponent(""*"")"
        Ix = Varx.AddVar(TmpStr, 1)
            
        ' The class name match ignores case.
        If StrComp("LHHW", Cls.Name, 1) = 0 Then
            TmpStr = "LHHW(1).NAdsTerm"
            Cls.NDRxn.Param.Item(TmpStr).Value = 0
            TmpStr = "LHHW(1).AdsParam(1).Exponent(""*"")"
            Ix = Varx.AddVar(TmpStr, 1)
            For I = 1 To 4
                TmpStr = "LHHW(1).KAdsCoef(1," & CStr(I) & ")"
                Ix = Varx.AddVar(TmpStr, 0)
            Next
        End If
        
        ' The rebuilt collection replaces the class's previous variable set.
        Cls.NDRxn.Var = Varx
        Varx = Nothing
    End Sub
    
End Class
