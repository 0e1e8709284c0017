' Builds kinetic class objects (KinCls), each filled with default reaction and class variables
' under fixed text keys, and adds them to KinProc.KinModule.KinCls. InitGLHHW, InitUser and
' InitEquil each build one class and share Add_dHVars for the heat of reaction set. InitGLHHW and
' InitUser also call InitRev for the equilibrium set, while InitEquil writes the same keys inline.
' InitInActiveKinCls adds a temporary class slot and a reaction named "____z" to the late-bound
' Target so each inactive class's settings can be read through it, then removes both. Each
' temporary change to Target is wrapped in DisableIncrementalUpdate and EnableIncrementalUpdate
' calls.
Option Strict Off
Option Explicit On

Imports KINPROCLib
Partial Public Class KinProcUtil
#Region "Initialize"
    ''' <summary>
    ''' Builds one class named "GLHHW-1" holding only subclass 1 keys. If the target has GLHHW
    ''' active, the values under its "GLHHW(1)" class parameters are then handed to PutKinGrp
    ''' together with the filled NDCls group.
    ''' </summary>
    Private Sub InitGLHHW(ByRef Target As Object, ByRef KinProc As ProcCfg)
        Dim ICls As Short
        Dim Class_Renamed As KinCls
        Dim ClsParam As Object
        Dim ClsName As Object
        Dim Keyx As String
        Dim Prev_Keyx As String
        Dim TargetClsNum As Short
        Dim I As Short

        ' Initialize the GLHHW Class Objects and Variables
        Class_Renamed = New KinCls
        With Class_Renamed
            .Name = "GLHHW-1"
            'Add Class (Subclasss) Parameters
            Keyx = "ISubCls"
            ' ISubCls goes into the reaction-level NDRxn.Param group, while NAdsTerm goes into the
            ' class-level NDCls.Param group.
            Call .NDRxn.Param.AddVar(Keyx, 1.0)

            'Add Class (Subclasss) Parameters
            Keyx = "GLHHW(1).NAdsTerm"
            Call .NDCls.Param.AddVar(Keyx, 1.0)

            'Add Reaction Variables, and Set the Units
            Keyx = "Act_Energy"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).Unit = "kJ/mol"

            Keyx = "Pre_Exp"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "Temp_Exp"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "TRef"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            ' AddVar creates the entry with 0.0, so the 25 degree default and its unit are set on
            ' the entry afterwards through Item.
            .NDRxn.Var.Item(Keyx).value = 25.0 'Deg C
            .NDRxn.Var.Item(Keyx).Unit = "C"

            ' Chr(34) is a double quote, so the key text is Exponent("*").
            Keyx = "Exponent(" & Chr(34) & "*" & Chr(34) & ")"
            Call .NDRxn.Var.AddVar(Keyx, 1.0)

            'Add Class (Subclass) Variables
            Keyx = "GLHHW(1).Ads_Power"
            Call .NDCls.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).KAdsCoef(1,1)"
            Call .NDCls.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).KAdsCoef(1,2)"
            Call .NDCls.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).KAdsCoef(1,3)"
            Call .NDCls.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).KAdsCoef(1,4)"
            Call .NDCls.Var.AddVar(Keyx, 0.0)

            'Add Reaction Variables
            Keyx = "GLHHW(1).Af"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).Bf"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).Cf"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).Df"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).Ar"
            ' Ar is the only coefficient here created with a nonzero default (-10.0); all the
            ' others start at 0.
            Call .NDRxn.Var.AddVar(Keyx, -10.0)

            Keyx = "GLHHW(1).Br"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).Cr"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "GLHHW(1).Dr"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            'Add Reaction Heat Parameters and Variables
            Call Add_dHVars(Class_Renamed)

            ' Initialize KeqCoef and DTeq
            Call InitRev(Class_Renamed)
        End With

        TargetClsNum = 0
        ' Takes the first active class whose name matches "GLHHW" ignoring case. For example,
        ' ActiveCls = {"PowerLaw", "glhhw"} gives TargetClsNum = 2. If nothing matches, it stays 0
        ' and the copy below is skipped.
        For I = 1 To Target.NCls.value
            If StrComp(Target.ActiveCls(I).value, "GLHHW", vbTextCompare) = 0 Then
                TargetClsNum = I
                Exit For
            End If
        Next I

        If TargetClsNum <> 0 Then
            With Target.ClsParam(TargetClsNum)
                ClsName = .resolve("GLHHW(1)")
                ' If resolve returns Nothing, the class keeps its defaults.
                If Not (ClsName Is Nothing) Then
                    ClsParam = ClsName.FindMatchingVariables("~")
                    ' The prefix carries the target slot number, for example "ClsParam(2)." when
                    ' TargetClsNum is 2.
                    Prev_Keyx = "ClsParam(" & TargetClsNum & ")."
                    PutKinGrp(ClsParam, Prev_Keyx, Class_Renamed.NDCls)
                End If
            End With
        End If


        ICls = KinProc.KinModule.KinCls.Add(Class_Renamed)

        ClsParam = Nothing
        ClsName = Nothing

    End Sub

    ''' <summary>
    ''' Makes a class with the caller's name and the same reaction defaults as GLHHW, but without
    ''' any GLHHW subclass keys and without reading anything from Target.
    ''' </summary>
    Private Sub InitUser(ByRef ClsName As String, ByRef Target As Object, ByRef KinProc As ProcCfg)
        Dim ICls As Short
        Dim Class_Renamed As KinCls
        Dim Keyx As String

        ' Create User Defined Rate Expression Class
        Class_Renamed = New KinCls
        With Class_Renamed

            .Name = ClsName

            'Add Class (Subclasss) Parameters
            Keyx = "ISubCls"
            Call .NDRxn.Param.AddVar(Keyx, 1.0)

            'Add Reaction Variables, and Set the Units
            Keyx = "Act_Energy"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).Unit = "kJ/mol"

            Keyx = "Pre_Exp"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "Temp_Exp"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "TRef"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).value = 25.0 'DEG C
            .NDRxn.Var.Item(Keyx).Unit = "C"

            Keyx = "Exponent(" & Chr(34) & "*" & Chr(34) & ")"
            Call .NDRxn.Var.AddVar(Keyx, 1.0)

            ' Initialize Reaction Heat Parameters and Variables
            Call Add_dHVars(Class_Renamed)

            ' Initialize KeqCoef and DTeq
            Call InitRev(Class_Renamed)
         End With

        ' Add the Class for user defined rate expression
        ICls = KinProc.KinModule.KinCls.Add(Class_Renamed)

    End Sub
    ''' <summary>
    ''' Adds the four KeqCoef coefficients and DTEq for reaction 1, all starting at 0. DTEq is in
    ''' degrees C.
    ''' </summary>
    Private Sub InitRev(ByRef Class_Renamed As KinCls)
        ' Initializes KeqCoef(N, i) and DTEq(N)
        Dim Keyx As String

        With Class_Renamed
            Keyx = "KeqCoef(1,1)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "KeqCoef(1,2)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "KeqCoef(1,3)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "KeqCoef(1,4)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "DTEq(1)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).Unit = "C"
        End With
    End Sub

    ''' <summary>
    ''' Sets the defaults for heat of reaction: a reference temperature of 25 C, a reference
    ''' pressure of 1 bar and dHRxnRef of 0 kJ/mol.
    ''' </summary>
    Private Sub Add_dHVars(ByRef Class_Renamed As KinCls)
        'adds the default heat of reaction variables to a class

        Dim Keyx As String

        With Class_Renamed

            Keyx = "Tref_dH"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).value = 25.0 'DEG C
            .NDRxn.Var.Item(Keyx).Unit = "C"

            Keyx = "Pref_dH"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).value = 1.0 'bar
            .NDRxn.Var.Item(Keyx).Unit = "bar"

            Keyx = "dHRxnRef"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).Unit = "kJ/mol"
        End With

    End Sub

    ''' <summary>
    ''' Uses the same keys as InitUser plus the equilibrium set. Here the KeqCoef and DTEq entries
    ''' are added before the heat variables, the reverse of the order InitRev gives in the other
    ''' initializers.
    ''' </summary>
    Private Sub InitEquil(ByRef Target As Object, ByRef KinProc As ProcCfg)
        Dim ICls As Short
        Dim Class_Renamed As KinCls
        Dim Keyx As String

        Class_Renamed = New KinCls
        With Class_Renamed

            ' Power Law Class is Named Equil to Mimic FLOWBAT Classname
            .Name = "Equil"

            'Add Class (Subclasss) Parameters
            Keyx = "ISubCls"
            Call .NDRxn.Param.AddVar(Keyx, 1.0)

            'Add Reaction Variables, and Set the Units
            Keyx = "Act_Energy"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).Unit = "kJ/mol"

            Keyx = "Pre_Exp"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "Temp_Exp"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "TRef"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).value = 25.0 'DEG C
            .NDRxn.Var.Item(Keyx).Unit = "C"

            Keyx = "Exponent(" & Chr(34) & "*" & Chr(34) & ")"
            Call .NDRxn.Var.AddVar(Keyx, 1.0)

            ' Rev Class variables
            Keyx = "KeqCoef(1,1)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "KeqCoef(1,2)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "KeqCoef(1,3)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "KeqCoef(1,4)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)

            Keyx = "DTEq(1)"
            Call .NDRxn.Var.AddVar(Keyx, 0.0)
            .NDRxn.Var.Item(Keyx).Unit = "C"

            ' Initialize Reaction Heat Parameters and Variables
            Call Add_dHVars(Class_Renamed)

        End With
        ICls = KinProc.KinModule.KinCls.Add(Class_Renamed)

    End Sub


    ''' <summary>
    ''' For each inactive class name, borrows a new class slot and a reaction on Target to read that
    ''' class's settings, then builds one KinCls per subclass.
    ''' </summary>
    Private Sub InitInActiveKinCls(ByRef Target As Object, ByRef InActiveKinCls As KINPROCLib.StrColl, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim Class_Renamed As KinCls
        Dim ClsName As String
        Dim RxnSetValues As Object
        Dim RxnSetName As String
        Dim pKinCls As Short
        Dim Last_pKinCls As Short
        Dim NSubCls As Short
        Dim NewCls As Short
        Dim J As Short

        Try
            ' An empty collection returns before Target is changed, so the catch block has nothing
            ' to undo.
            If InActiveKinCls.Count < 1 Then Return


            'INITIALIZE ACTIVE RXNSET FOR ALL ACTIVE REACTIONS

            RxnSetName = "____z"

            ' The temporary slot is one past the current count. For example, NCls = 3 gives slot
            ' 4; NCls then becomes 4 and slot 4 takes the first inactive class name.
            Last_pKinCls = Target.NCls.value + 1
            Target.DisableIncrementalUpdate()
            Target.NCls.value = Last_pKinCls
            Target.ActiveCls(Last_pKinCls).value = InActiveKinCls(1)
            ' The new count and the slot's class name are committed together, then updates are
            ' turned off again for the reaction set edits.
            Target.EnableIncrementalUpdate()
            Target.DisableIncrementalUpdate()

            ' Appends "____z" to the reaction set and writes the set back. NRxn and the last
            ' RxnList entry then follow the new count: for example, 5 reactions become 6 and
            ' RxnList(6) = "____z".
            RxnSetValues = Target.RxnSet.value
            RxnSetValues.AddValues(RxnSetName)
            Target.RxnSet.value = RxnSetValues
            Target.NRxn.value = RxnSetValues.count
            Target.RxnList(RxnSetValues.count).value = RxnSetName


            ' Links the temporary reaction to the temporary class slot (index 1) and sets index 2
            ' to 1.
            Target.RxnCls(RxnSetName, 1).value = Last_pKinCls
            Target.RxnCls(RxnSetName, 2).value = 1

            Target.EnableIncrementalUpdate()
            'Transfer data to KinClass object
            Call GetValidAttr(Target, RxnSetName, KinProc)

            ' The same slot and reaction are reused for every name. Switching ActiveCls and
            ' RxnClass here makes ClsParam(Last_pKinCls) reflect the current class before it is
            ' read.
            For pKinCls = 1 To InActiveKinCls.Count
                ClsName = InActiveKinCls(pKinCls)

                Target.ActiveCls(Last_pKinCls).value = ClsName
                Target.RxnParam(RxnSetName).RxnClass.value = ClsName


                NSubCls = Target.ClsParam(Last_pKinCls).NSubCls.value

                ' PowerLaw and LHHW are forced to a single subclass whatever the slot reports.
                If StrComp("PowerLaw", ClsName, vbTextCompare) = 0 Or _
                        StrComp("LHHW", ClsName, vbTextCompare) = 0 Then
                    NSubCls = 1
                End If

                ' GLHHW always goes through the loop, even with one subclass, so it gets a
                ' numbered name such as "GLHHW-1". Other single-subclass classes keep their plain
                ' name.
                If NSubCls = 1 And StrComp("GLHHW", ClsName, vbTextCompare) <> 0 Then
                    Class_Renamed = New KinCls

                    Class_Renamed.Name = ClsName

                    'Initialize Kinetic Class Variables and NDRxn, NDCls, and ND Param Group Objects
                    '--- PowerLaw and LHHW Class Objects do not have Cls Param- use Last_pKinCls to initialize
                    Call PutKinClsVar(Target, Last_pKinCls, Class_Renamed, RxnSetName)

                    'Initialize Kinetic Class Reaction Variable Set
                    Call InitClsVarSet(Class_Renamed)

                    NewCls = KinProc.KinModule.KinCls.Add(Class_Renamed)

                Else
                    'Add Class_Renamed Blocks for KinCls with NSubCls > 1
                    For J = 1 To NSubCls

                        Class_Renamed = New KinCls

                        'Create Name by adding Block Number to ClsName
                        Class_Renamed.Name = ClsName & "-" & CStr(J)

                        'Initialize Kinetic Class Variables and NDRxn, NDCls, and ND Param Group Objects
                        Call PutKinClsVar(Target, Last_pKinCls, Class_Renamed, RxnSetName)

                        'Initialize Kinetic Class Reaction Variable Set
                        Call InitClsVarSet(Class_Renamed)

                        NewCls = KinProc.KinModule.KinCls.Add(Class_Renamed)

                    Next
                End If

            Next

            ' Removes "____z" from the set object read earlier and restores NRxn and NCls to their
            ' counts from before the call.
            Target.DisableIncrementalUpdate()
            RxnSetValues.RemoveValues(RxnSetName)

            Target.RxnSet.value = RxnSetValues

            Target.NRxn.value = RxnSetValues.count
            Target.NCls.value = Last_pKinCls - 1
            Target.EnableIncrementalUpdate()

        Catch ex As Exception
            ' Remove the temporary reaction and class slot if they are still in the target, then
            ' pass the error on to the caller.
            If Last_pKinCls > 0 Then
                ' Undoes changes only when NCls still holds the temporary count, so a failure
                ' before that count was written leaves Target alone.
                Target.DisableIncrementalUpdate()
                If Target.NCls.value = Last_pKinCls Then
                    RxnSetValues = Target.RxnSet.value
                    ' A failure while removing the reaction is ignored so that NCls is still
                    ' restored.
                    Try
                        RxnSetValues.RemoveValues(RxnSetName)
                        Target.RxnSet.value = RxnSetValues
                        Target.NRxn.value = RxnSetValues.count
                    Catch
                    End Try
                    Target.NCls.value = Last_pKinCls - 1
                End If
                Target.EnableIncrementalUpdate()
            End If
            ' Rethrows the original exception with its stack trace intact.
            Throw
        End Try
    End Sub

#End Region

End Class
