Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Math
Imports KINPROCLib

Partial Public Class KinProcUtil

#Region "Reaction Function"
    '---------------------------------------------------------------------------------------
    ' Procedure : UpdateRxnParam
    ' DateTime  : 2004/16/09 11:51
    ' Purpose   : This function serves as an interface between the ACM's RxnCfg object
    '           : and the Athena Rxn object.
    ' Copied from SumPrp_V2.VB on 9/17/2004
    '---------------------------------------------------------------------------------------
    '
    Public Sub UpdateRxnParam(ByRef ACMRxnCfgStruct As Object, ByRef Rxn As Rxn)

        Dim NameSet
        Dim GivenName As Var
        Dim ExponentVars As VarColl
        Dim VarName As String
        Dim RxnName As String
        Dim RxnParam
        Try
            ' Temporary: disable incremental update to improve runtime.
            ' +++++++++++++++++++++++++++++++++++
            ACMRxnCfgStruct.DisableIncrementalUpdate()
            ' +++++++++++++++++++++++++++++++++++
            '
            RxnName = Rxn.Name

            ' *************** Set the general reaction parameters ***************
            ' Set RxnParam to the 'ACM Rxn Object' pointed to by the ACM method
            RxnParam = ACMRxnCfgStruct.RxnParam(RxnName)    'Set the ACM object to the ACM structure
            ' These writes are late-bound calls on an Object, so a misspelled member name fails
            ' only at runtime.
            RxnParam.RxnClass.value = Rxn.Class
            RxnParam.Phase.value = Rxn.Phase
            RxnParam.Status.value = Rxn.Status
            RxnParam.CBasis.value = Rxn.CBasis.Name
            RxnParam.RBasis.value = Rxn.RBasis.Name
            ' 8/15/00 Could we ever want a kinetic method for equilibrium reactions???
            If StrComp(Rxn.Class, "Equil", VB.CompareMethod.Text) <> 0 Then RxnParam.KMethod.value = Rxn.KMethod
            ' 10/31/02 Isn't every reaction reversible these days ?????  ' 8/15/00
            If (StrComp(Rxn.Class, "Equil", VB.CompareMethod.Text) = 0) Or Rxn.Reversible Then
                ' The equilibrium method is written only for Equil class or reversible reactions.
                ' Otherwise ACM keeps its prior value.
                RxnParam.KeqMethod.value = Rxn.KeqMethod
            End If
            RxnParam.dHOpt.value = Rxn.dHOpt
            RxnParam.Phase_dH.value = Rxn.Phase_dH
            RxnParam.RateUnitVol.value = Rxn.RateUnitVol
            RxnParam.RateUnitCatWt.value = Rxn.RateUnitCatWt
            RxnParam.PresUnit.value = Rxn.PresUnit
            RxnParam.RevParamCalc.value = Rxn.RevParamCalc
            If Rxn.Reversible Then
                ' ACM takes this flag as the strings "Yes" or "No", not as a Boolean.
                RxnParam.Reversible.value = "Yes"
            Else
                RxnParam.Reversible.value = "No"
            End If

            ' *************** Set the Reactants ***************
            NameSet = ACMRxnCfgStruct.NewStringSet() ' Set NameSet to a new Name Set object in the ACM class
            ' Each list gets a new StringSet so that names from one list cannot carry over into
            ' the next.
            For Each GivenName In CType(Rxn.Reactants, VarColl)
                NameSet.AddValues(GivenName.Name)
            Next
            RxnParam.Reactants.value = NameSet
            ' *************** Set the Products ***************
            NameSet = ACMRxnCfgStruct.NewStringSet() ' Set NameSet to a new Name Set object in the ACM class
            For Each GivenName In CType(Rxn.Products, VarColl)
                NameSet.AddValues(GivenName.Name)
            Next
            RxnParam.Products.value = NameSet
            ' *************** Set the active comps in calculation ***************
            ExponentVars = New VarColl
            ' The active components are those that have an "Exponent" variable in the reaction.
            ExtractParamSet(Rxn.NDRxn.Var, "Exponent", ExponentVars)
            NameSet = ACMRxnCfgStruct.NewStringSet() ' Set NameSet to a new Name Set object in the ACM class
            For Each GivenName In CType(ExponentVars, VarColl)
                NameSet.AddValues(GivenName.Name)
            Next
            RxnParam.ActiveComps.value = NameSet

            ' *************** Set the active comps for reversible calculation ***************
            If Rxn.Reversible Then
                If Rxn.RevParamCalc = "Automatic" Then
                    ' In Automatic mode the reverse active component list goes back to ACM's
                    ' default instead of being set.
                    RxnParam.ActiveCompsRev.Reset("value")
                Else
                    ExponentVars = New VarColl
                    ExtractParamSet(Rxn.NDRxn.Var, "ExponentRev", ExponentVars)

                    NameSet = ACMRxnCfgStruct.NewStringSet() ' Set NameSet to a new Name Set object in the ACM class
                    For Each GivenName In CType(ExponentVars, VarColl)
                        NameSet.AddValues(GivenName.Name)
                    Next
                    RxnParam.ActiveCompsRev.value = NameSet
                End If 'revParamCalc = Automatic
            End If ' Rxn.reversible

            'added 2/2010
            'Set some specific parameters for LHHW kinetics
            If StrComp("LHHW", Rxn.Class, VB.CompareMethod.Text) = 0 Then
                'LHHW KINETICS - SET Terms per adsorbable component
                Dim iNumTerms As Short
                Dim iNumkads As Short

                ' The adsorption term count comes from the LHHW(1).NAdsTerm parameter. If it is
                ' zero, the per-term loop below does not run.
                iNumkads = CShort(Rxn.NDRxn.Param.Item("LHHW(1).NAdsTerm").Value)
                VarName = "LHHW(1)"
                ' Runs before the term count is written to ACM, so the Kads coefficients are
                ' untagged before ACM sizes the AdsParam array.
                UntagKadsCoef(Rxn.NDRxn, VarName)

                ' The count must be set before the loop, because ACM indexes AdsParam from 1 to
                ' NAdsTerm.
                RxnParam.LHHW(1).NAdsTerm.value = iNumkads
                Try
                    ' Incremental update is turned back on before the per-term writes. A failure
                    ' here is ignored because it is enabled again after this block anyway.
                    ACMRxnCfgStruct.EnableIncrementalUpdate()
                Catch ex As Exception
                End Try

                'must use LHHW(1) for all reactions b/c LHHW(git) is the exponent of the counter for both ComponentL and Ads
                For iNumTerms = 1 To iNumkads
                    ' For example, iNumTerms = 2 gives "LHHW(1).AdsParam(2).Exponent".
                    VarName = "LHHW(1).AdsParam(" & iNumTerms & ").Exponent"
                    ExponentVars = New VarColl
                    ExtractParamSet(Rxn.NDRxn.Var, VarName, ExponentVars)
                    NameSet = ACMRxnCfgStruct.NewStringSet() ' Set NameSet to a new Name Set object in the ACM class
                    For Each GivenName In CType(ExponentVars, VarColl)
                        NameSet.AddValues(GivenName.Name)
                    Next
                    RxnParam.LHHW(1).AdsParam(iNumTerms).ActiveComps.value = NameSet
                Next

                'added to set 'Ads_Power' value in ACM component object .
                RxnParam.LHHW(1).Ads_Power.value = Rxn.NDRxn.Var.Item("LHHW(1).Ads_Power").Value
            End If
            ' *************** Set the rest of the values from the Athena Rxn object to the ACM Rxn object ***************
            ' Loop through the parameters and set the values of the ACM RxnParams.
            ACMRxnCfgStruct.EnableIncrementalUpdate() ' Turn back on incremental update.
            For Each GivenName In Rxn.NDRxn.Var
                ' Builds the ACM path with embedded quotes, e.g. RxnParam("R1") for a reaction
                ' named R1.
                VarName = "RxnParam(""" & Rxn.Name & """)"
                ' 8/28/00 - This coding is designed to reset the ConcUnitMass variables in the ACM method
                ' spread sheet object. Now they use tagging. If they are the type nMode they must be reset
                ' so that the default molar/mass values are used correctly in the ACM sheets. Note that changes
                ' in ACM can lead to implementation failures in Athena. Many of the ACM methods are 8 column
                ' methods so that molar/mass values of 1,1,1,1 are exact equivalents. Some methods have 0 values
                ' though and have not been tested with nMode on this issue.

                ' 2/2/2001 changes inserted to accomodate a plant request in nMode.
                ' All ACM methods use a 7 column matrix to store molar/mass values but these rate
                ' concentrations units conversions must be set internally as a single value e.g. 1,1,1,1,1,1,1 or any
                ' other allowed value which does not change with basis. Therefore in ACM the molar/mass values
                ' stored in the drum or simulation must have the rate concentration conversion set permanently to one
                ' value for all bases. This value must be reset (set during ACM calculations) to the default value since
                ' the default value is part of the UOM being transferred to ACM.
                ' ACM version 23.12 or higher (due to patches for plant-specific methods) required for this change
                ' to the Kinetic variable
                If VB.InStr(1, GivenName.Name, "ExponentRev", VB.CompareMethod.Text) > 0 And
                       Rxn.Reversible And Rxn.RevParamCalc = "Automatic" Then
                    ' In Automatic mode ACM computes the reverse exponents. The value is reset to
                    ' its default and then copied back into the Athena variable.
                    ResetACMVariable(ACMRxnCfgStruct, VarName, GivenName)
                    UpdateRxnVarFromACM(ACMRxnCfgStruct, VarName, GivenName)
                ElseIf GivenName.Name.Contains("ConcUnitConv") Or
                         GivenName.Name.Contains("RateUnitConv") Then
                    ' These conversion variables are only ever reset, never copied from Athena, so
                    ' ACM falls back to its defaults.
                    ResetACMVariable(ACMRxnCfgStruct, VarName, GivenName)
                Else
                    ' All other variables are pushed from Athena to ACM as they are.
                    UpdateACMVariable(ACMRxnCfgStruct, VarName, GivenName) ' Standard approach
                End If
            Next GivenName
        Catch ex As Exception
            Try
                ACMRxnCfgStruct.EnableIncrementalUpdate()
            Catch
            End Try
            Throw
        End Try
    End Sub
#End Region

End Class

'*** End of VB Code ***
