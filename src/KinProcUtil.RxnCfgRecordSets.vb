' Moves reaction-class and reaction settings between KINPROCLib objects, a late-bound ACM
' configuration structure, ADO recordsets and .NET DataTables. UpdateClsParam finds a class's slot
' in the ACM structure, fills GLHHW adsorption component sets, then pushes each class variable
' through UpdateACMVariable. The recordset and DataTable methods build tables from a reaction
' collection and copy rows back by position, so row order must follow the collection's enumeration
' order. ExtractParamSet and StoreParamSet unpack and repack variable families whose names carry a
' parenthesized key.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class KinProcUtil

#Region "Properties and Methods for ACM interaction"

    ''' <summary>
    ''' Any exception is caught and discarded, so ACM values already written before a failure stay
    ''' in place.
    ''' </summary>
    Public Sub UpdateClsParam(ByRef ACMRxnCfgStruct As Object, ByRef Cls As KINPROCLib.KinCls)

        Dim ClsPrm As Object
        Dim pVar As KINPROCLib.Var
        Dim sst As KINPROCLib.VarColl
        Dim NewStrSet As Object
        Dim iGLHHW As Short
        Dim ic As Short
        Dim ie As Short
        Dim iClsParam As Short
        Dim pos As Short
        Dim nAdsTerm As Short
        Dim path, ClsName, VarName As String

        Try
            Call ACMRxnCfgStruct.EnableIncrementalUpdate()
            ClsName = Cls.Name

            ' A class name may carry a subclass suffix, e.g. "GLHHW-2" gives ClsName "GLHHW" and
            ' iGLHHW 2; with no dash the index is 1.
            pos = InStr(ClsName, "-")
            If pos = 0 Then
                iGLHHW = 1
            Else
                iGLHHW = CShort(Mid(ClsName, pos + 1))
                ClsName = Mid(ClsName, 1, pos - 1)
            End If

            ' Case-insensitive search of the ACM active-class list yields the 1-based ClsParam
            ' index used for every path below.
            For ie = 1 To ACMRxnCfgStruct.NCls.value
                If StrComp(ClsName, ACMRxnCfgStruct.ActiveCls(ie).value, vbTextCompare) = 0 Then
                    iClsParam = ie
                    Exit For
                End If
            Next ie

            ClsPrm = ACMRxnCfgStruct.ClsParam(iClsParam)

            If StrComp("GLHHW", ClsName, vbTextCompare) = 0 Then
                ClsPrm.RxnClass.value = "GLHHW"
            Else
                ClsPrm.RxnClass.value = ClsName
            End If

            ' If the class is Gas-Liquid Hydroheteroatom(S,O,N), additional adsorption parameters need to be added
            ' through variables 'AdsParam(i).Exponent' and 'ActiveComps'.
            ' Here i is the i-th term of adsorption term in the hyperbolic adsorption denominator, typically i is 1 though.

            If StrComp("GLHHW", ClsName, vbTextCompare) = 0 Then
                path = "GLHHW(" & iGLHHW & ")"
                UntagKadsCoef(Cls.NDCls, path)
                VarName = "GLHHW(" & iGLHHW & ").NAdsTerm"
                ' The class's own NAdsTerm value is copied to ACM and also fixes how many AdsParam
                ' terms the loop fills.
                nAdsTerm = CShort(Cls.NDCls.Param(VarName).value)
                ClsPrm.GLHHW(iGLHHW).NAdsTerm.value = nAdsTerm
                For ic = 1 To nAdsTerm
                    path = "GLHHW(" & iGLHHW & ").AdsParam(" & ic & ").Exponent"
                    sst = New KINPROCLib.VarColl
                    ' Collected variables are named by the key inside the parentheses, e.g.
                    ' GLHHW(1).AdsParam(1).Exponent("A") yields A, and those keys become the
                    ' ActiveComps string set.
                    Call ExtractParamSet(Cls.NDCls.Var, path, sst)
                    NewStrSet = ACMRxnCfgStruct.NewStringSet

                    'Loop through each variable and add name to NewStrSet
                    For Each pVar In sst
                        NewStrSet.AddValues(pVar.Name)
                    Next

                    ClsPrm.GLHHW(iGLHHW).AdsParam(ic).ActiveComps.value = NewStrSet
                Next ic
            End If


            For Each pVar In Cls.NDCls.Var
                ' Each variable resolves in ACM as ClsParam(i).<variable name>, so class variable
                ' names must match ACM member names.
                path = "ClsParam(" & iClsParam & ")"
                Call UpdateACMVariable(ACMRxnCfgStruct, path, pVar)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the resolved name does not exist, On Error Resume Next lets the remaining assignments
    ''' fail silently.
    ''' </summary>
    Public Sub UpdateACMVariable(ByRef ACMRxnCfgStruct As Object, ByRef path As String, ByRef var As KINPROCLib.Var)

        On Error Resume Next

        Dim aVar As Object

        aVar = ACMRxnCfgStruct.resolve(path & "." & var.Name)
        'to avoid replicating units when assigning units to value etc.
        var.Unit = Replace(var.Unit, " ", "")

        ' A real unit sets the ACM units and assigns the value in that unit; an empty or "*" unit
        ' assigns the bare value.
        If (var.Unit <> "" And var.Unit <> "*") Then
            aVar.Units = var.Unit
            aVar.value(var.Unit) = var.value
        Else
            aVar.value = var.value
        End If

    End Sub

    ''' <summary>
    ''' Restores the resolved ACM variable's Value attribute; resolution errors are ignored.
    ''' </summary>
    Public Sub ResetACMVariable(ByRef ACMRxnCfgStruct As Object, ByRef path As String, ByRef var As KINPROCLib.Var)
        Dim aVar As Object
        On Error Resume Next

        aVar = ACMRxnCfgStruct.resolve(path & "." & var.Name)
        Call aVar.Reset("Value")
    End Sub

    ''' <summary>
    ''' Reverse of UpdateACMVariable, copying the ACM value back with no unit handling; errors leave
    ''' var unchanged.
    ''' </summary>
    Public Sub UpdateRxnVarFromACM(ByRef ACMRxnCfgStruct As Object, ByRef path As String, ByRef var As KINPROCLib.Var)

        Dim aVar As Object
        On Error Resume Next

        aVar = ACMRxnCfgStruct.resolve(path & "." & var.Name)
        var.value = aVar.value

    End Sub

    ''' <summary>
    ''' Builds the distinct list of phase-basis pairs, writes it as a two-column ACM table, then
    ''' gives each reaction the 1-based row of its pair.
    ''' </summary>
    Public Sub UpdateConcType(ByVal ACMRxnCfgStruct As Object, ByRef KinProc As KINPROCLib.ProcCfg)
        Dim conc As String
        Dim theRxn As KINPROCLib.Rxn
        Dim theRow As Short
        Dim i As Short

        Dim ConcType As New KINPROCLib.StrColl

        ' Errors while adding keys are ignored only inside this loop; the following On Error GoTo
        ' 0 restores normal error handling.
        On Error Resume Next
        For Each theRxn In KinProc.RxnCfg
            conc = theRxn.Phase & "-" & theRxn.CBasis.Name
            i = ConcType.Add(conc)
        Next
        On Error GoTo 0

        ACMRxnCfgStruct.NConcType.value = ConcType.Count
        For theRow = 1 To ConcType.Count
            Dim s1, s2 As String
            ' The key is split at its first dash, e.g. "Liq-Mole" gives s1 "Liq" and s2 "Mole".
            i = InStr(ConcType(theRow), "-")
            s1 = Mid(ConcType(theRow), 1, i - 1)
            s2 = Mid(ConcType(theRow), i + 1)
            ACMRxnCfgStruct.ActiveConcType(theRow, 1).value = s1
            ACMRxnCfgStruct.ActiveConcType(theRow, 2).value = s2
        Next

        For Each theRxn In KinProc.RxnCfg
            conc = theRxn.Phase & "-" & theRxn.CBasis.Name
            ' The row found by case-insensitive comparison is the position stored as the
            ' reaction's concentration type.
            For theRow = 1 To ConcType.Count
                If StrComp(conc, ConcType(theRow), vbTextCompare) = 0 Then
                    Exit For
                End If
            Next
            ACMRxnCfgStruct.RxnConcType(theRxn.Name).value = theRow
        Next

    End Sub

#End Region

#Region "Methods for working with RecordSets of rxn cfg info"

    ''' <summary>
    ''' Expects an unopened recordset without fields, appends four columns and opens it before
    ''' adding rows.
    ''' </summary>
    Public Sub ConstructRxnCfgRecordSet(ByRef rsRxnCfg As ADODB.Recordset, ByRef RxnCfg As KINPROCLib.RxnCollection)
        Dim aRxn As KINPROCLib.Rxn
        Dim iSubCls As Short

        With rsRxnCfg
            'Define the columns needed in the Local ADO recordset
            .Fields.Append("Name", DataTypeEnum.adVarChar, 50)
            .Fields.Append("Reaction Class", DataTypeEnum.adVarChar, 50) 'for non-GLHHW types, just Class
            .Fields.Append("Status", DataTypeEnum.adVarChar, 50)
            .Fields.Append("Stoichiometry", DataTypeEnum.adVarChar, 100)

            'Using Builtin Open method
            .CursorType = CursorTypeEnum.adOpenStatic

            .Open()

            'now add the rxns to the ADO Recordset
            For Each aRxn In RxnCfg
                .AddNew()
                .Fields(0).Value = aRxn.Name
                ' GLHHW reactions show as "GLHHW-n" with n from iSubCls, the same suffix
                ' UpdateClsParam splits off; the match ignores case via UCase.
                If StrComp(UCase(aRxn.Class), "GLHHW") = 0 Then
                    iSubCls = aRxn.NDRxn.Param("iSubCls").value
                    .Fields(1).Value = aRxn.Class & "-" & iSubCls
                Else
                    .Fields(1).Value = aRxn.Class
                End If
                .Fields(2).Value = aRxn.Status
                .Fields(3).Value = aRxn.Stoic
            Next

            ' An empty collection still yields one placeholder row of class PowerLaw with status
            ' On.
            If .RecordCount = 0 Then
                .AddNew()
                .Fields(0).Value = ""
                .Fields(1).Value = "PowerLaw"
                .Fields(2).Value = "On"
                .Fields(3).Value = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' IRxn numbers rows 1, 2, 3 in collection order and serves as primary key; Active is True only
    ''' when Status equals "On".
    ''' </summary>
    Public Sub ConstructRxnCfgRecordSetNet(ByRef DTable As DataTable, ByRef RxnCfg As KINPROCLib.RxnCollection)
        Dim aRxn As KINPROCLib.Rxn
        Dim dcIRxn As New DataColumn("IRxn", GetType(Integer))
        Dim dcName As New DataColumn("Name", GetType(String))
        Dim dcActive As New DataColumn("Active", GetType(Boolean))
        Dim dcStoich As New DataColumn("Stoichiometry", GetType(String))
        Dim aRow As DataRow
        Dim RxnNo As Integer
        Dim cols(1) As DataColumn

        'Define the columns needed in the local DataTable
        DTable.Columns.Add(dcIRxn)
        DTable.Columns.Add(dcName)
        DTable.Columns.Add(dcActive)
        DTable.Columns.Add(dcStoich)
        cols(0) = dcIRxn
        DTable.PrimaryKey = cols

        'now add the rxns to the DataTable
        RxnNo = 1
        For Each aRxn In RxnCfg
            aRow = DTable.NewRow
            aRow.Item("IRxn") = RxnNo
            aRow.Item("Name") = aRxn.Name
            If aRxn.Status = "On" Then
                aRow.Item("Active") = True
            Else
                aRow.Item("Active") = False
            End If
            aRow.Item("Stoichiometry") = aRxn.Stoic
            DTable.Rows.Add(aRow)
            RxnNo += 1
        Next

        ' Marks all new rows unchanged so later edits show in RowState.
        DTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' A Nothing name or stoichiometry leaves the existing cell untouched, while Active is always
    ''' rewritten.
    ''' </summary>
    Public Sub UpdateDataRowFromRxn(ByRef theRow As DataRow, ByVal Rxn As KINPROCLib.Rxn)
        If Not Rxn.Name Is Nothing Then theRow("Name") = Rxn.Name
        If Rxn.Status = "On" Then
            theRow("Active") = True
        Else
            theRow("Active") = False
        End If
        If Not Rxn.Stoic Is Nothing Then theRow("Stoichiometry") = Rxn.Stoic
    End Sub

    Public Sub UpdateRxnFromDataRow(ByRef theRow As DataRow, ByVal Rxn As KINPROCLib.Rxn)
        Rxn.Name = theRow.Item("Name")
        ' An unchecked box sets the status to Off. A checked box sets the status to On.
        If Not theRow.Item("Active") = True Then
            Rxn.Status = "Off"
        Else
            Rxn.Status = "On"
        End If
        Rxn.Stoic = theRow.Item("Stoichiometry")
    End Sub

    ''' <summary>
    ''' Rows are matched by position, the k-th reaction taking row k-1, so the table needs at least
    ''' as many rows as the collection; IRxn is not consulted.
    ''' </summary>
    Public Sub UpdateRxnCfgFromDataTable(ByRef DTable As DataTable, ByRef RxnCfg As KINPROCLib.RxnCollection)
        Dim RxnNo As Integer = 1
        For Each aRxn As KINPROCLib.Rxn In RxnCfg
            Dim theRow As DataRow = DTable.Rows(RxnNo - 1)
            UpdateRxnFromDataRow(theRow, aRxn)
            RxnNo = RxnNo + 1
        Next
    End Sub

    ''' <summary>
    ''' Renumbers IRxn by position as it copies, then accepts changes so the refreshed rows count as
    ''' unchanged.
    ''' </summary>
    Public Sub UpdateDataTableFromRxnCfg(ByRef DTable As DataTable, ByRef RxnCfg As KINPROCLib.RxnCollection)
        Dim RxnNo As Integer = 1
        For Each aRxn As KINPROCLib.Rxn In RxnCfg
            Dim aRow As DataRow = DTable.Rows(RxnNo - 1)
            aRow("IRxn") = RxnNo
            UpdateDataRowFromRxn(aRow, aRxn)
            RxnNo = RxnNo + 1
        Next
        DTable.AcceptChanges()
    End Sub


    Public Sub ExtractParamSet(ByRef VarGrp As KINPROCLib.VarColl, ByRef name As String, ByRef aSet As KINPROCLib.VarColl)
        Dim ipos As Short
        Dim sVarName As String
        Dim FindText As String
        Dim pVar As KINPROCLib.Var

        ' Names are matched case-insensitively on the prefix name followed by an opening
        ' parenthesis, starting at the first character.
        FindText = name & "("
        For Each pVar In VarGrp
            If InStr(UCase(pVar.Name), UCase(FindText)) = 1 Then
                ipos = InStrRev(pVar.Name, ")")
                ' For name Kads and variable Kads("A"): FindText length 5, last ")" at 9, so Mid
                ' from 6 for 3 characters gives "A" with quotes, which the next line removes.
                sVarName = Mid(pVar.Name, Len(FindText) + 1, ipos - Len(FindText) - 1)
                sVarName = Replace(sVarName, """", "")
                ipos = aSet.AddVar(sVarName, pVar.value)
                ' Spec and Unit are copied along with the value, so the extracted set keeps how
                ' each parameter was specified.
                aSet.Item(sVarName).Spec = pVar.Spec
                aSet.Item(sVarName).Unit = pVar.Unit
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes every variable in the family, then rebuilds it from aSet, so keys absent from aSet
    ''' disappear from VarGrp.
    ''' </summary>
    Public Sub StoreParamSet(ByRef VarGrp As KINPROCLib.VarColl, ByRef name As String, ByRef aSet As KINPROCLib.VarColl)
        Dim ipos As Short
        Dim sVarName As String
        Dim FindText As String
        Dim numrem As Short
        Dim apVar As KINPROCLib.Var
        FindText = name & "("

        numrem = 0
        ' Each removal shifts later items down one, so ipos - numrem keeps pointing at the next
        ' unchecked item while the loop bound stays at the original count, e.g. after removing
        ' item 1 the check at ipos 2 reads index 1.
        For ipos = 1 To VarGrp.Count
            If InStr(UCase(VarGrp.Item(ipos - numrem).Name), UCase(FindText)) = 1 Then
                VarGrp.Remove(ipos - numrem)
                numrem = numrem + 1
            End If
        Next

        For Each apVar In aSet
            ' Rebuilds the quoted form, e.g. Kads("A"), which ExtractParamSet turns back into A.
            sVarName = name & "(""" & apVar.Name & """)"
            ipos = VarGrp.AddVar(sVarName, apVar.value)
            VarGrp.Item(sVarName).Spec = apVar.Spec
            VarGrp.Item(sVarName).Unit = apVar.Unit
        Next apVar
    End Sub

#End Region

End Class
