' For one reaction, copies the allowed values of twelve reaction parameters from a late-bound
' configuration object into string collections on a KINPROCLib.ProcCfg. Option Strict Off lets
' GetValidAttr call RxnParam, Valid, count and item on values typed Object.
Option Strict Off
Option Explicit On


Partial Public Class KinProcUtil
	
	''' <summary>
	''' Each block looks up RxnParam(RxnName) again and gives the matching Valid property its own
	''' new StrColl, so no two properties share a collection instance.
	''' </summary>
	Private Sub GetValidAttr(ByRef ACMRxnCfgStruct As Object, ByRef RxnName As String, ByRef KinProc As KINPROCLib.ProcCfg)
		
		' Short caps the counter at 32767, so a Valid collection with more items would overflow
		' it.
		Dim index As Short
		Dim list As KINPROCLib.StrColl
		Dim var_list As Object

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).CBasis.Valid
		list = New KINPROCLib.StrColl
		' The loop treats var_list as one-based: three valid values copy items 1, 2 and 3 in that
		' order, and a count of 0 skips the loop and assigns an empty StrColl.
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidCBasis = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).RBasis.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidRBasis = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).KMethod.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidKMethod = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).KeqMethod.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidKeqMethod = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).Phase.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidPhase = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).Status.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidStatus = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).dHOpt.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValiddHOpt = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).Phase_dH.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidPhase_dH = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).RateUnitVol.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidRateUnitVol = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).RateUnitCatWt.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidRateUnitCatWt = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).PresUnit.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		KinProc.ValidPresUnit = list

		
		var_list = ACMRxnCfgStruct.RxnParam(RxnName).RevParamCalc.Valid
		list = New KINPROCLib.StrColl
		For index = 1 To var_list.count
			Call list.Add(var_list.item(index))
		Next 
		' The blocks do not depend on each other, so their order does not change the result.
		KinProc.ValidRevParamCalc = list

		
	End Sub
End Class
