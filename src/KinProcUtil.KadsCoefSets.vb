' Fills a kinetics process configuration's lists of allowed option strings, and maintains the
' adsorption-term exponent variables of a kinetic group, which are found by building text paths
' and matching variable names. Coefficient sets are pulled out of or replaced in a variable
' collection by name prefix. Tagging fills gaps with zero-valued exponent variables marked with
' unit "*", and untagging deletes only those marked entries, so the two routines undo each other.
' Name lookup ignores double quotes and case. Changing a reaction's class rebuilds its kinetic
' group from the class template and then reparses the stoichiometry.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports Infragistics.Win
Imports System.Runtime.Versioning

Partial Public Class KinProcUtil

    ''' <summary>
    ''' Appends fixed option strings to each Valid* collection of KinProc, with no check for entries
    ''' already present.
    ''' </summary>
    Private Sub SetValidAttr(ByRef ACMRxnCfgStruct As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        ' Purpose: To initialize the collections of various entities' attribuites
        With KinProc
            ' Assume ProcCfg exists
            .ValidCBasis.Add("Mole fraction")
            .ValidCBasis.Add("Mass fraction")
            .ValidCBasis.Add("Molarity")
            .ValidCBasis.Add("Molality")
            .ValidCBasis.Add("Partial pressure")
            .ValidCBasis.Add("Mass concentration")
            .ValidCBasis.Add("Fugacity")
            .ValidCBasis.Add("Mole gamma")
            .ValidCBasis.Add("Activity")

            .ValidRBasis.Add("Reac-Vol")
            .ValidRBasis.Add("Cat-Wt")

            .ValidKMethod.Add("Standard")
            .ValidKMethod.Add("Reference")

            .ValidKeqMethod.Add("Rigorous")
            .ValidKeqMethod.Add("Correlation")

            .ValidPhase.Add("Vapor")
            .ValidPhase.Add("Liquid")
            .ValidPhase.Add("Liquid1")
            .ValidPhase.Add("Liquid2")

            .ValidStatus.Add("On")
            .ValidStatus.Add("Off")

            .ValiddHOpt.Add("Calculated")
            .ValiddHOpt.Add("User-Specified")

            .ValidPhase_dH.Add("Vapor")
            .ValidPhase_dH.Add("Liquid")

            .ValidRateUnitVol.Add("kmol/cum-s")
            .ValidRateUnitVol.Add("lbmol/cuft-hr")
            .ValidRateUnitVol.Add("kmol/cum-hr")
            .ValidRateUnitVol.Add("mol/cc-s")

            .ValidRateUnitCatWt.Add("kmol/kg-s")
            .ValidRateUnitCatWt.Add("lbmol/lb-hr")
            .ValidRateUnitCatWt.Add("kmol/kg-hr")
            .ValidRateUnitCatWt.Add("mol/gm-s")

            .ValidPresUnit.Add("N/sqm")
            .ValidPresUnit.Add("psi")
            .ValidPresUnit.Add("atm")
            .ValidPresUnit.Add("lbf/sqft")
            .ValidPresUnit.Add("bar")
            .ValidPresUnit.Add("torr")
            .ValidPresUnit.Add("in-water")
            .ValidPresUnit.Add("kg/sqcm")
            .ValidPresUnit.Add("mmHg")
            .ValidPresUnit.Add("kPa")
            .ValidPresUnit.Add("mm-water")
            .ValidPresUnit.Add("mbar")
            .ValidPresUnit.Add("psig")
            .ValidPresUnit.Add("atmg")
            .ValidPresUnit.Add("barg")
            .ValidPresUnit.Add("kg/sqcmg")


            .ValidRevParamCalc.Add("Automatic")

            .ValidRevParamCalc.Add("User-Specified")
        End With

    End Sub


    ''' <summary>
    ''' A variable is kept only when InStr finds the name at position 1, a case-sensitive prefix
    ''' match, so name "K(1" picks up both "K(1,2)" and "K(10,1)"; matches are appended to aSet,
    ''' which is not cleared first.
    ''' </summary>
    Public Sub ExtractKadsCoefSet(ByRef VarGrp As KINPROCLib.VarColl, ByRef name As String, ByRef aSet As KINPROCLib.VarColl)
        ' Purpose: Given a variable collection and a coefficient set name,
        '          to return the coeffiecient set from the given collection.
        '          This is done by extracting all the variables whose names
        '          start with the coefficient set name.
        Dim curvar As KINPROCLib.Var
        Dim pos As Short

        For Each curvar In VarGrp
            pos = InStr(curvar.Name, name, CompareMethod.Binary)
            If pos = 1 Then
                aSet.AddVar(curvar.Name, curvar.Value)
            End If
        Next curvar
    End Sub

    ''' <summary>
    ''' Unlike ExtractKadsCoefSet, the match here is case-insensitive. The group is rebuilt through
    ''' tempSet, so untouched variables keep their order and the new entries follow them.
    ''' </summary>
    Public Sub StoreKadsCoefSet(ByRef VarGrp As KINPROCLib.VarColl, ByRef name As String, ByRef aSet As KINPROCLib.VarColl)
        Dim pos As Short
        Dim tempSet As KINPROCLib.VarColl
        Dim i As Short
        Dim newname As String
        Dim curvar As KINPROCLib.Var

        tempSet = New KINPROCLib.VarColl
        'Remove the current coefficient set first
        For Each curvar In VarGrp
            pos = InStr(UCase(curvar.Name), UCase(name))
            If pos <> 1 Then tempSet.Add(curvar)
        Next curvar
        'Add appropriate amount of coefficients with a value of zero.
        For Each curvar In aSet
            ' Each variable in aSet adds four zero entries, e.g. name "K(2" gives "K(2,1)" through
            ' "K(2,4)"; the values in aSet are not copied.
            For i = 1 To 4
                newname = name & "," & CType(i, String) & ")"
                tempSet.AddVar(newname, 0)
            Next i
        Next curvar
        'Copy back to the group
        VarGrp.RemoveAll()
        For Each curvar In tempSet
            pos = VarGrp.Add(curvar)
        Next
    End Sub

    Public Sub TagKadsCoef(ByRef KinGrp As KINPROCLib.KinGrp, ByRef path As String)

        ' Asumptions:
        '     Reaction exists.

        ' Purpose: To create and tag the adsorption coefficients in the reaction.


        Dim pos, i, n, nAds As Short
        Dim aVarColl() As KINPROCLib.VarColl
        Dim varName As String
        Dim xvarName As String
        Dim aVar As KINPROCLib.Var
        Dim bVar As KINPROCLib.Var
        Dim bVarColl As KINPROCLib.StrColl


        varName = path & ".NAdsTerm"
        ' The term count is stored under path & ".NAdsTerm"; with zero terms there is nothing to
        ' tag.
        nAds = KinGrp.Param.Item(varName).Value
        If nAds = 0 Then Exit Sub

        ' ReDim gives indexes 0 to nAds; only 1 to nAds are used.
        ReDim aVarColl(nAds)
        For i = 1 To nAds
            varName = path & ".AdsParam(" & i & ")" & ".Exponent"
            aVarColl(i) = New KINPROCLib.VarColl
            Call ExtractParamSet(KinGrp.Var, varName, aVarColl(i))
            ' Earlier "*" placeholders are deleted first, so tagging again does not stack
            ' duplicates; aVarColl(i) was extracted before this and still lists them.
            For Each aVar In aVarColl(i)
                xvarName = varName & "(""" & aVar.Name & """)"
                Call KinGrpFindVar(KinGrp.Var, xvarName, bVar)
                If IsReference(bVar) Then
                    If bVar.Unit = "*" Then
                        KinGrp.Var.Remove(bVar.Name)
                    End If
                End If
            Next aVar
        Next i
        bVarColl = New KINPROCLib.StrColl
        ' Any error raised while adding names to bVarColl is skipped and the loop goes on, so
        ' bVarColl gathers the inner names from every term.
        On Error Resume Next
        For i = 1 To nAds
            n = aVarColl(i).Count
            For pos = 1 To n
                bVarColl.Add(aVarColl(i).Item(pos).Name)
            Next pos
        Next i
        On Error GoTo 0

        ' Each term gets every gathered name it lacks as a zero exponent with unit "*"; e.g. term
        ' 1 has A and B and term 2 has only B, so term 2 gains Exponent("A") = 0.
        For i = 1 To nAds
            n = bVarColl.Count
            For pos = 1 To n
                Dim aVarColltemp As KINPROCLib.StrColl = New KINPROCLib.StrColl()
                For Each dVar As KINPROCLib.Var In aVarColl(i)
                    aVarColltemp.Add(dVar.Name)
                Next
                If Not InTheSet(bVarColl.Item(pos), aVarColltemp) Then
                    varName = path & ".AdsParam(" & i & ")" & ".Exponent(""" & bVarColl.Item(pos) & """)"
                    KinGrp.Var.AddVar(varName, 0)
                    KinGrp.Var.Item(varName).Unit = "*"
                End If
            Next pos
        Next i

    End Sub

    ''' <summary>
    ''' Removes only the "*" entries made by TagKadsCoef and leaves user exponents alone; with nAds
    ''' zero the loop does not run.
    ''' </summary>
    Public Sub UntagKadsCoef(ByRef KinGrp As KINPROCLib.KinGrp, ByRef path As String)
        Dim i, nAds As Short
        Dim aVarColl As KINPROCLib.VarColl
        Dim varName As String
        Dim aVar As KINPROCLib.Var
        Dim bVar As KINPROCLib.Var
        Dim xvarName As String

        varName = path & ".NAdsTerm"
        nAds = KinGrp.Param.Item(varName).Value
        For i = 1 To nAds
            aVarColl = New KINPROCLib.VarColl
            varName = path & ".AdsParam(" & i & ")" & ".Exponent"
            Call ExtractParamSet(KinGrp.Var, varName, aVarColl)
            For Each aVar In aVarColl
                xvarName = varName & "(""" & aVar.Name & """)"
                Call KinGrpFindVar(KinGrp.Var, xvarName, bVar)

                If IsReference(bVar) Then
                    If bVar.Unit = "*" Then
                        KinGrp.Var.Remove(bVar.Name)
                    End If
                End If

            Next aVar
        Next i

    End Sub

    ''' <summary>
    ''' Double quotes are stripped from both names and StrComp uses text comparison, so
    ''' 'X.Exponent("A")' matches 'x.exponent(A)'; the first match is returned, or Nothing, which
    ''' callers test with IsReference.
    ''' </summary>
    Public Sub KinGrpFindVar(ByRef VarGrp As KINPROCLib.VarColl, ByRef fullname As String, ByRef varObject As KINPROCLib.Var)
        Dim myname As String
        Dim myStr As String
        Dim theVar As KINPROCLib.Var

        varObject = Nothing
        myStr = fullname
        myStr = Replace(myStr, """", "")
        For Each theVar In VarGrp
            myname = theVar.Name
            myname = Replace(myname, """", "")
            If StrComp(myStr, myname, CompareMethod.Text) = 0 Then
                varObject = theVar
                Exit Sub
            End If
        Next theVar
    End Sub


    Public Sub SaveClassEdit(ByVal Rxn As KINPROCLib.Rxn, ByVal KinProc As KINPROCLib.ProcCfg, ByVal NewClass As String)

        Dim KinGrp As KINPROCLib.KinGrp
        Dim iSubCls, pos As Short
        Dim str1 As String
        Dim str2 As String

        str2 = Rxn.Class
        iSubCls = Rxn.NDRxn.Param("iSubCls").Value

        str1 = NewClass
        ' A new class of the form "Name-n" is split, e.g. "Equil-2" gives class "Equil" and
        ' subclass 2; with no dash the subclass is 1. Under Option Strict Off the text after the
        ' dash is converted to Short, and non-numeric text raises an error.
        pos = InStr(str1, "-")
        If pos = 0 Then
            iSubCls = 1
        Else
            iSubCls = Mid(str1, pos + 1)
            str1 = Mid(str1, 1, pos - 1)
        End If
        Rxn.Class = str1
        ' The kinetic group is rebuilt only when the base class changes; only "Equil" reactions
        ' are made reversible.
        If Not str2 = str1 Then
            If str1 = "Equil" Then
                Rxn.Reversible = True
            Else
                Rxn.Reversible = False
            End If
            KinGrp = KinProc.KinModule.KinCls(str1).NDRxn
            ' All three collections are cleared before copyVarGrp copies the template, so nothing
            ' from the old class stays behind.
            Rxn.NDRxn.Var.RemoveAll()
            Rxn.NDRxn.Eqn.RemoveAll()
            Rxn.NDRxn.Param.RemoveAll()
            copyVarGrp(KinGrp, Rxn.NDRxn)
            ' iSubCls is written after the copy, which would otherwise leave the template's value.
            Rxn.NDRxn.Param.Item("iSubCls").Value = iSubCls
            ' Stoichiometry is parsed again before InitRxnExponent because the rebuilt group has
            ' none of the reaction's exponent data.
            Rxn.ParseStoich()
            Call InitRxnExponent(Rxn)

        End If
        KinGrp = Nothing
    End Sub

End Class
