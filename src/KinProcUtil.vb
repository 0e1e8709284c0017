Option Strict Off
Option Explicit On
Imports KINPROCLib

<System.Runtime.InteropServices.ProgId("KinProcUtil_NET.KinProcUtil")>
Partial Public Class KinProcUtil

    Public Sub InitKinProcFromACM(ByVal ACMRxnCfgStruct As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        ' An exception in any step ends the whole setup with a message, and the steps after it do
        ' not run.
        Try
            InitKinModule(ACMRxnCfgStruct, KinProc)
            InitRxnCfg(ACMRxnCfgStruct, KinProc)
            InitKinClsColl(ACMRxnCfgStruct, KinProc)

            'Modify the Kads coef var name for old model
            Dim Rxn As KINPROCLib.Rxn
            For Each Rxn In KinProc.RxnCfg
                ' StrComp with CompareMethod.Text ignores case, so "lhhw" also matches. The
                ' "LHHW(1)" tag matches the variable prefix InitLHHW uses.
                If StrComp("LHHW", Rxn.Class, CompareMethod.Text) = 0 Then
                    TagKadsCoef(Rxn.NDRxn, "LHHW(1)")
                End If
            Next

            'modify the KadsCoef var name in the GLHHW kinetic class   2012/5/24
            Dim KinCls As KINPROCLib.KinCls
            For Each KinCls In KinProc.KinModule.KinCls
                ' "GLHHW-1" is the name InitActiveKinCls gives the first GLHHW subclass
                ' (TargetClass & "-" & ISubCls). The tag must match that pattern.
                If StrComp("GLHHW-1", KinCls.Name, CompareMethod.Text) = 0 Then
                    TagKadsCoef(KinCls.NDCls, "GLHHW(1)")
                End If
            Next


            ParseStoic(KinProc)
            SetValidAttr(ACMRxnCfgStruct, KinProc)
        Catch ex As Exception
            Utilities.ABMDlgMsgBox(ex.Message)
        End Try
    End Sub
    Private Sub ParseStoic(ByRef KinProc As KINPROCLib.ProcCfg)
        Dim NRxnCfg As Integer
        Dim IRxnCfg As Integer
        NRxnCfg = KinProc.RxnCfg.Count
        ' RxnCfg is indexed from 1 to Count.
        For IRxnCfg = 1 To NRxnCfg
            KinProc.RxnCfg(IRxnCfg).ParseStoich()
        Next
    End Sub
    Private Sub InitKinClsColl(ByRef Target As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim ClassID As String
        Dim ACMClsID As Object
        Dim ActiveKinClsID As KINPROCLib.StrColl
        Dim RmKinClsID As KINPROCLib.StrColl
        Dim NewKinClsID As KINPROCLib.StrColl
        Dim NKinCls As Short
        Dim IKinCls As Short

        NewKinClsID = New StrColl
        ActiveKinClsID = New StrColl
        RmKinClsID = New StrColl
        Try
            'When there is no activeKinCls in GDS, the ACM sets the value to be 0, defualt available class is "PowerLaw".
            NKinCls = Target.NCls.value
            Dim KinModuleName As String = KinProc.KinModule.Name
            If NKinCls = 0 Then
                ' With no active class, ClsParam(1) gives no valid list, so PowerLaw is set as the
                ' one active class just long enough to read it. NCls goes back to 0 afterwards and
                ' only the list is kept.
                Target.DisableIncrementalUpdate()
                Target.NCls.value = 1
                Target.ActiveCls(1).value = "PowerLaw"
                Target.EnableIncrementalUpdate()
                ACMClsID = Target.ClsParam(1).RxnClass.Valid
                Target.NCls.value = 0
            Else
                ACMClsID = Target.ClsParam(1).RxnClass.Valid
            End If
            'Build a collection of class ID used in the kinetic model coole
            'Note that NKinCls equals to company's NCls model which may have been ovewritten by
            'company's code, for EO it could be different from number of KinCls in solveblock.Inp
            'For EO, NCls and NKinCls are the same.
            For IKinCls = 1 To Target.NCls.value
                ClassID = Target.ActiveCls(IKinCls).value
                '.inp file doesn't have to be in the same order as the ActiveCls array
                ActiveKinClsID.Add(ClassID)
                ' Each invalid class is reported to the user once per appearance in ActiveCls.
                If Not InTheSet(ClassID, ACMClsID) Then
                    NewKinClsID.Add(ClassID)
                    Utilities.ABMDlgMsgBox( _
                        "The reaction class """ & ClassID & """ is not a valid class, but is used in the block." & vbCrLf & _
                        "The kinetic module used in the model may have been changed." & vbCrLf & _
                        "All reactions use the reaction class """ & ClassID & """ will be changed to ""LHHW"".")
                End If
            Next
            If NewKinClsID.Count > 0 Then
                ' NCls drops by the number of invalid classes found. For example, 3 active classes
                ' with 1 invalid leaves NCls = 2.
                Target.NCls.value = Target.NCls.value - NewKinClsID.Count
            End If
            

            For IKinCls = 1 To ACMClsID.count
                ClassID = ACMClsID.item(IKinCls)
                If Not Utilities.StringSetContains(ClassID, ActiveKinClsID) Then
                    RmKinClsID.Add(ClassID)
                End If
            Next

            ' One KinCls is built per entry of the host's valid list, not per active class. Any
            ' name other than the four built-ins goes to InitUser.
            For IKinCls = 1 To ACMClsID.count
                ClassID = ACMClsID.item(IKinCls)

                If StrComp(ClassID, "PowerLaw", CompareMethod.Text) = 0 Then
                    InitPowerLaw(Target, KinProc)
                ElseIf StrComp(ClassID, "LHHW", CompareMethod.Text) = 0 Then
                    InitLHHW(Target, KinProc)
                ElseIf StrComp(ClassID, "GLHHW", CompareMethod.Text) = 0 Then
                    InitGLHHW(Target, KinProc)
                ElseIf StrComp(ClassID, "Equil", CompareMethod.Text) = 0 Then
                    InitEquil(Target, KinProc)
                Else
                    InitUser(ClassID, Target, KinProc)
                End If
            Next

        Catch ex As Exception
            Utilities.ABMDlgMsgBox(ex.Message)
        End Try
    End Sub
    Private Sub InitActiveKinCls(ByRef Target As Object, ByRef ActiveKinCls As KINPROCLib.StrColl, ByRef KinProc As KINPROCLib.ProcCfg)
        ' Only the count of ActiveKinCls is used here. The class names themselves are read again
        ' from Target.ActiveCls.
        If ActiveKinCls.Count >= 1 Then

            Dim NKinCls As Short
            Dim IKinCls As Short
            Dim NKinClsObj As Short
            Dim IRxnCfg As Short
            Dim TargetClass As String
            Dim TargetName As String
            Dim ISubCls As Short
            Dim KinCls As KINPROCLib.KinCls

            NKinCls = Target.NCls.value

            'IKinCls is used to access model variables of Target(1) which is a model object
            'Target(1) variables are in terms of ActiveClass
            'IKinCls in this case is used to find values from Target

            For IKinCls = 1 To NKinCls
                TargetClass = Target.ActiveCls(IKinCls).value
                NKinClsObj = Target.ClsParam(IKinCls).NSubCls.value
                'When TargetClass is PowerLaw, NSubCls = 0
                'InitLHHW will fail if NKinClsObj is not check
                'When TargetClass is GLHHW, the KinCls(IKinCls) has NSubCls and KadsCoef
                'but the GLHHW delegate function does not generate SubCls data
                'for all classes except GLHHW, the number of KinCls is equal to number of SubCls
                If StrComp("GLHHW", TargetClass, CompareMethod.Text) <> 0 Then
                    NKinClsObj = 1
                    TargetName = ""
                    For IRxnCfg = 1 To KinProc.RxnCfg.Count
                        If StrComp(KinProc.RxnCfg(IRxnCfg).Class, TargetClass, CompareMethod.Text) = 0 Then
                            TargetName = KinProc.RxnCfg(IRxnCfg).Name
                            Exit For
                        End If
                    Next
                    KinCls = New KinCls
                    'NSubCls can be empty or undefined.
                    KinCls.Name = TargetClass
                    ' Variables are only copied when some reaction uses this class. Otherwise an
                    ' empty KinCls of that name is still added.
                    If TargetName <> "" Then
                        PutKinClsVar(Target, IKinCls, KinCls, TargetName)
                        'Init KinClsVarSet for class objects
                        InitClsVarSet(KinCls)
                    End If
                    'I don't understand why KinCls was added to KinProc.KinModule.KinCls not in the loop.
                    IRxnCfg = KinProc.KinModule.KinCls.Add(KinCls)
                Else
                    For ISubCls = 1 To NKinClsObj
                        'TargetName is class name such as Rxn(i).Name in GDS

                        'KinProc is a model of current the GDS inside KinModule in ACM. NKinClsObj is
                        'the # of classes associate kinetic models with reactions.  Rxn(i).Class is
                        'class name and Rxn(i).NDRxn.Param("ISubCls").Value is the class location in
                        'the kinetic model.

                        'if class is GLHHW, then NKinClsObj = # of classes. However, class location
                        'arranged according to Rxn(i).Class names, which may or may not be sequence.
                        'ISubCls = 1,2,...,NKinClsObj, the class (or rxn) index may not be in the
                        'same location.

                        '1. Find Rxn num that matches ISubCls
                        'Tricky logic, looping through all reactions to find the class that match 
                        'the current class name and location. If found, the reaction name is then
                        'used assign to target class name                       
                        TargetName = ""
                        For IRxnCfg = 1 To KinProc.RxnCfg.Count
                            ' And evaluates both sides, so Param.Item("ISubCls") is read for every
                            ' reaction, not only those of TargetClass. Every reaction must
                            ' therefore carry that parameter. The first reaction with a matching
                            ' class and subclass index wins.
                            If StrComp(KinProc.RxnCfg(IRxnCfg).Class, TargetClass, CompareMethod.Text) = 0 And _
                                (KinProc.RxnCfg(IRxnCfg).NDRxn.Param.Item("ISubCls").Value = ISubCls) Then
                                TargetName = KinProc.RxnCfg(IRxnCfg).Name
                                Exit For
                            End If
                        Next


                        KinCls = New KinCls
                        'NSubCls can be undefined.
                        'putkinclsvar will return error if the NSubCls node is undefined or empty
                        KinCls.Name = TargetClass & "-" & ISubCls
                        ' With no matching reaction the KinCls is still added, but it has only its
                        ' name and no variables.
                        If TargetName <> "" Then
                            PutKinClsVar(Target, IKinCls, KinCls, TargetName)
                            'Init KinClsVarSet for class objects
                            InitClsVarSet(KinCls)
                        End If
                        IRxnCfg = KinProc.KinModule.KinCls.Add(KinCls)
                    Next
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' ValidKinCls is replaced with a new set. The four built-in classes always come first, and
    ''' user classes read from the model text follow them.
    ''' </summary>
    Private Sub FindValidClass(ByRef Target As Object, ByRef ID As String, ByRef ValidKinCls As Object)
        'UserKin:  User defined Rxn class - Assume keep KinCls info in Valid
        ValidKinCls = Target.NewStringSet
        ValidKinCls.AddValues("PowerLaw")
        ValidKinCls.AddValues("LHHW")
        ValidKinCls.AddValues("GLHHW")
        ValidKinCls.AddValues("Equil")
        'skip it for reactions if ACM placeholder, default model created for all rxns in reaction block
        If StrComp(ID, "ART", CompareMethod.Text) <> 0 Then
            Dim Valid As String
            Dim ValidPos1 As Short
            Dim ValidPos2 As Short
            Dim ValidTitle As String
            ' The model text is looked up under ID & "ClsParamUnion". The "ART" ID skips this and
            ' keeps only the built-ins.
            Valid = Target.Parent.Simulation.GetModelText(ID & "ClsParamUnion")
            ValidTitle = "RxnClass.Valid"
            ValidPos1 = InStr(1, Valid, ValidTitle, CompareMethod.Text)
            ' The model text must hold "RxnClass.Valid" followed by ";". If the title is absent,
            ' ValidPos1 is 0, and InStr with a start of 0 raises an error.
            ValidPos2 = InStr(ValidPos1, Valid, ";", CompareMethod.Text)
            Valid = Mid(Valid, ValidPos1, ValidPos2 - ValidPos1)
            ValidTitle = "["
            ValidPos1 = InStr(1, Valid, ValidTitle, CompareMethod.Text)
            ValidTitle = "]"
            ValidPos2 = InStr(ValidPos1, Valid, ValidTitle, CompareMethod.Text)
            Valid = Mid(Valid, ValidPos1 + 1, ValidPos2 - ValidPos1 - 1)
            Do While Valid <> ""
                ValidTitle = """"
                ValidPos1 = InStr(1, Valid, ValidTitle, CompareMethod.Text)
                ValidPos2 = InStr(ValidPos1 + 1, Valid, ValidTitle, CompareMethod.Text)
                ValidKinCls.AddValues(Mid(Valid, ValidPos1 + 1, ValidPos2 - ValidPos1 - 1))
                Valid = Mid(Valid, ValidPos2 + 1)
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Builds the default PowerLaw class: ISubCls = 1, Act_Energy in kJ/mol, TRef = 25 C, a
    ''' wildcard exponent of 1, forward terms Af to Df at 0, and Ar at -10 with Br to Dr at 0.
    ''' </summary>
    Private Sub InitPowerLaw(ByRef Target As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        'Add the class locator

        Dim QtyCls As KINPROCLib.KinCls
        QtyCls = New KinCls
        QtyCls.Name = "PowerLaw"

        'Add the necessary parameters
        'UserKin: Added more parameters - Use KinClsPar variable
        QtyCls.NDRxn.Param.AddVar("ISubCls", 1)

        'Add kinetic model structures; xxx1 is the kinetic parameter data
        'and xxx2 is the coeficients for the kinetic equation

        Dim KinVarName As String

        KinVarName = "Act_Energy"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        QtyCls.NDRxn.Var.Item(KinVarName).Unit = "kJ/mol"

        KinVarName = "Pre_Exp"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        KinVarName = "Temp_Exp"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        KinVarName = "TRef"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        QtyCls.NDRxn.Var.Item(KinVarName).Value = 25
        QtyCls.NDRxn.Var.Item(KinVarName).Unit = "C"

        'Add the reference exponent parameter; 
        'if adding more exponents then insert before the Ar term
        KinVarName = "Exponent(""*"")"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 1)

        'Add equilbrium constants
        KinVarName = "PowerLaw(1).Af"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "PowerLaw(1).Bf"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "PowerLaw(1).Cf"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "PowerLaw(1).Df"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        'Add reverse kinetic rate constants
        KinVarName = "PowerLaw(1).Ar"
        ' Ar is the only rate term whose default is not 0. Later exponents must be inserted before
        ' this one.
        QtyCls.NDRxn.Var.AddVar(KinVarName, -10)
        KinVarName = "PowerLaw(1).Br"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "PowerLaw(1).Cr"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "PowerLaw(1).Dr"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        ' The enthalpy variables and reverse settings are added before the class joins KinModule,
        ' so the stored class is complete.
        Add_dHVars(QtyCls)

        InitRev(QtyCls)

        KinProc.KinModule.KinCls.Add(QtyCls)

    End Sub
    ''' <summary>
    ''' Builds the default LHHW class. It has the same variables as PowerLaw, plus one adsorption
    ''' term: NAdsTerm = 1, Ads_Power, four KAdsCoef and the adsorbed-component exponents.
    ''' </summary>
    Private Sub InitLHHW(ByRef Target As Object, ByRef KinProc As KINPROCLib.ProcCfg)


        'Add the basic class locator parameters
        Dim QtyCls As KINPROCLib.KinCls
        QtyCls = New KinCls
        QtyCls.Name = "LHHW"

        'Add the location parameters
        'UserKin: Added more parameters - Use KinClsPar variable
        Dim KinVarName As String
        KinVarName = "ISubCls"
        QtyCls.NDRxn.Param.AddVar(KinVarName, 1)
        ' NAdsTerm = 1 matches the single term index used in KAdsCoef(1,j) and AdsParam(1) below.
        KinVarName = "LHHW(1).NAdsTerm"
        QtyCls.NDRxn.Param.AddVar(KinVarName, 1)


        KinVarName = "Act_Energy"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        QtyCls.NDRxn.Var.Item(KinVarName).Unit = "kJ/mol"

        KinVarName = "Pre_Exp"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        KinVarName = "Temp_Exp"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        KinVarName = "TRef"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        QtyCls.NDRxn.Var.Item(KinVarName).Value = 25
        QtyCls.NDRxn.Var.Item(KinVarName).Unit = "C"

        'Add the reference exponent parameter; 
        'if adding more exponents then insert before the Ar term
        KinVarName = "Exponent(""*"")"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 1)

        'Add another adsorption driving force/material
        KinVarName = "LHHW(1).Ads_Power"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 1)

        'Add one adsorption isotherm term
        'Add the 4 adsorption coeffecients that depend on Temp
        KinVarName = "LHHW(1).KAdsCoef(1,1)"
        ' The first index is the adsorption term and the second runs over the four temperature
        ' coefficients, 1 to 4.
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).KAdsCoef(1,2)"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).KAdsCoef(1,3)"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).KAdsCoef(1,4)"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        'Add a list of adsorbed components
        'Using the model structure method and setting the rr exponent to zero
        KinVarName = "LHHW(1).AdsParam(1).Exponent(""*"")"
        ' This uses the same wildcard exponent pattern as the rate term, with default 1.
        QtyCls.NDRxn.Var.AddVar(KinVarName, 1)


        'Add equilbrium constants
        KinVarName = "LHHW(1).Af"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).Bf"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).Cf"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).Df"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        'Add reverse kinetic rate constants
        KinVarName = "LHHW(1).Ar"
        QtyCls.NDRxn.Var.AddVar(KinVarName, -10)
        KinVarName = "LHHW(1).Br"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).Cr"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)
        KinVarName = "LHHW(1).Dr"
        QtyCls.NDRxn.Var.AddVar(KinVarName, 0)

        Add_dHVars(QtyCls)

        InitRev(QtyCls)

        ' Add appends to the collection, so classes appear in KinModule in the order the valid
        ' list is walked.
        KinProc.KinModule.KinCls.Add(QtyCls)

    End Sub
End Class
