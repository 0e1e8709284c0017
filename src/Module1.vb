' Builds an in-memory hierarchical ADO recordset that mirrors a kinetic process configuration, and
' reads edited values back out of it into variable groups. The shape is MSDataShape over no data
' provider, with five levels: Category, Group, Type, Name/Value rows, and reaction configuration
' rows. KMLRecordSetLayout must run first to create the shape and its seed categories;
' ConstructKMLRecordSet then fills it from a ProcCfg, and later routines flatten parts of it for
' display or copy rows back into KinGrp-like objects. The numeric textbox routines share the
' module-level Editing, Lasttab, MyTab and IsTabbed state: the key handler records the current tab
' and the validators switch back to it before refocusing the textbox.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Module Module1
    ''' <summary>
    ''' Set True by Numbox_key on every handled keystroke and back to False when Numbox_CheckandSet
    ''' or Numbox_CheckandSet_lim validates the text.
    ''' </summary>
    Public Editing As Boolean
    ''' <summary>
    ''' Tab index captured in Numbox_key and restored by the validators, so a rejected entry is
    ''' shown on the page where it was typed.
    ''' </summary>
    Public Lasttab As Short
    ''' <summary>
    ''' Late-bound tab control; it is only read or written when IsTabbed is True.
    ''' </summary>
    Public MyTab As Object
    Public IsTabbed As Boolean
    Public numform As String

    ''' <summary>
    ''' Win32 list box message: SendMessage with it returns the index of the first item starting
    ''' with lParam, searching after the wParam index (-1 searches the whole list).
    ''' </summary>
    Public Const LB_FINDSTRING As Short = &H18F
    <DllImport("user32", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Function SendMessage(ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lParam As String) As Integer
    End Function

    ''' <summary>
    ''' Two 32-bit fields in sequence, matching the Win32 POINT layout that GetCaretPos fills.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure
    <DllImport("user32", EntryPoint:="GetCaretPos", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)>
    Private Function GetCaretPos(ByRef lpPoint As POINTAPI) As Integer
    End Function

    ''' <summary>
    ''' Case-insensitive membership test over a 1-based StrColl; an empty set returns False.
    ''' </summary>
    Public Function InTheSet(ByRef str_Renamed As String, ByRef aSet As KINPROCLib.StrColl) As Boolean
        Dim j As Short
        For j = 1 To aSet.Count
            If StrComp(str_Renamed, aSet.Item(j), CompareMethod.Text) = 0 Then
                InTheSet = True
                Exit Function
            End If
        Next
        InTheSet = False
    End Function
    ''' <summary>
    ''' Same test through late binding, for any object exposing Count and a 1-based Item.
    ''' </summary>
    Public Function InTheSet(ByRef str_Renamed As String, ByRef aSet As Object) As Boolean
        Dim j As Short
        For j = 1 To aSet.Count
            If StrComp(str_Renamed, aSet.Item(j), CompareMethod.Text) = 0 Then
                InTheSet = True
                Exit Function
            End If
        Next
        InTheSet = False
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the first case-insensitive match, or 0 (the Short default)
    ''' when nothing matches.
    ''' </summary>
    Public Function IndexInTheSet(ByRef str_Renamed As String, ByRef aSet As KINPROCLib.StrColl) As Short
        Dim j As Short
        For j = 1 To aSet.Count
            If StrComp(str_Renamed, aSet.Item(j), CompareMethod.Text) = 0 Then
                IndexInTheSet = j
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Creates the empty shaped recordset that ConstructKMLRecordSet expects. Each RELATE clause
    ''' links a child level to its parent by Category, Group or Type. The chapters are chCategory
    ''' (Group rows), gchGroup (Type rows), ggchType (Name/Value/Unit rows) and gggchCfg
    ''' (Class/Status/Stoich rows).
    ''' </summary>
    Public Sub KMLRecordSetLayout(ByRef rs As ADODB.Recordset)
        Dim rsVar As New ADODB.Recordset
        Dim rsVarGroup As New ADODB.Recordset
        Dim rsCfg As New ADODB.Recordset
        Dim cn As New ADODB.Connection

        ' With data provider=none the recordset is fabricated: every row exists only in memory and
        ' nothing is read from or saved to a database.
        cn.Open("provider=msdatashape;data provider=none;")
        rs.Open("Shape APPEND new adVarChar(50) as Category," &
                "((Shape APPEND new adVarChar(50) as Group," &
                "             new adVarChar(50) as Category,(" &
                "( SHAPE APPEND new adVarChar(50) as Type, new adVarChar(50) as Group, (" &
                "( Shape Append new advarChar(50) as Name, new adVarChar(50) as Value, new adVarChar(50) as Unit, new adVarChar(50) as Group, new adVarChar(50) as Type,(" &
                "( Shape Append new advarChar(50) as Group, new adVarChar(50) as Class, new adVarChar(50) as Status, new adVarChar(50) as Stoich, new adVarChar(50) as Type)as gggchCfg Relate Group to Group, Type to Type) )as ggchType Relate Type to type, Group to Group)) " &
                "as gchGroup relate Group to Group))  " &
                " As chCategory relate Category to Category)", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew("Category", "Version")
        ' The chapter field belongs to the current row, so "11.1" becomes a child group of the
        ' Version row just added.
        CType(rs.Fields("chCategory").Value, ADODB.Recordset).AddNew("Group", "11.1")
        rs.AddNew("Category", "Module ID")
        rs.AddNew("Category", "Reaction System")
        rs.AddNew("Category", "Concentration Basis")

        rs.AddNew("Category", "Module")
        ' These three groups hang under the Module category; ConstructKMLRecordSet later finds
        ' each one by name.
        With CType(rs.Fields("chCategory").Value, ADODB.Recordset)
            .AddNew("Group", "General")
            .AddNew("Group", "Activity")
            .AddNew("Group", "Module")
        End With

        ' Class and Reaction start with no groups; one group per class and per reaction is added
        ' when the recordset is filled.
        rs.AddNew("Category", "Class")
        rs.AddNew("Category", "Reaction")


    End Sub


    ''' <summary>
    ''' Fills rs, which must already have the KMLRecordSetLayout shape, from a ProcCfg. It writes
    ''' module activity values, the module and per-class variable groups, and each reaction's
    ''' configuration and variables. Every lookup starts with MoveFirst because ADO Find searches
    ''' forward from the current row.
    ''' </summary>
    Public Sub ConstructKMLRecordSet(ByRef KinProc As KINPROCLib.ProcCfg, ByRef rs As ADODB.Recordset)

        Dim rsCfg As ADODB.Recordset
        Dim rsGroup As ADODB.Recordset
        Dim rsVarGroup As ADODB.Recordset
        Dim GrpName As String, TypeName As String, ClsName As String, VarName As String
        Dim VarValue As Double
        Dim TargetND As KINPROCLib.KinGrp
        Dim TargetDist As KINPROCLib.KinGrp
        Dim ValidValues As KINPROCLib.StrColl

        rs.MoveFirst()
        rs.Find("Category = 'Module'")
        rsGroup = rs.Fields("chCategory").Value
        rsGroup.MoveFirst()
        rsGroup.Find("Group = 'General'")
        rsVarGroup = rsGroup.Fields("gchGroup").Value
        ' The General group gets a Settings type row but no Name/Value rows under it.
        rsVarGroup.AddNew(New Object() {"Group", "Type"}, New Object() {"General", "Settings"})
        rsCfg = rsVarGroup.Fields("ggchType").Value

        rs.MoveFirst()
        rs.Find("Category = 'Module'")
        rsGroup = rs.Fields("chCategory").Value
        rsGroup.MoveFirst()
        rsGroup.Find("Group = 'Activity'")
        rsVarGroup = rsGroup.Fields("gchGroup").Value
        rsVarGroup.AddNew(New Object() {"Group", "Type"}, New Object() {"Activity", "Variables"})
        rsCfg = rsVarGroup.Fields("ggchType").Value
        ' Writes one ggchType row per Activity item; ConstructActivityRecordSet later reads these
        ' rows back.
        For Each VarV As Object In KinProc.KinModule.Activity
            VarName = VarV.name
            VarValue = VarV.value
            rsCfg.AddNew(New Object() {"Name", "Value"}, New Object() {VarName, FormatValue(Str(VarValue))})
        Next

        'KinModule Component Totals and Total Composition
        rsGroup.MoveFirst()
        ' rsGroup is still the Module category's chapter from the Activity lookup, so only a
        ' rewind is needed before finding the Module group.
        rsGroup.Find("Group = 'Module'")
        rsVarGroup = rsGroup.Fields("gchGroup").Value
        GrpName = "Module"
        TargetND = KinProc.KinModule.NDGlb
        TargetDist = KinProc.KinModule.DistGlb
        Call InitVarGrpRecordSet(GrpName, rsVarGroup, TargetND, TargetDist)

        'KinClass Component Totals and Total Composition
        rs.MoveFirst()
        ClsName = "Class"
        rs.Find("Category = '" & ClsName & "'")
        rsGroup = rs.Fields("chCategory").Value
        Dim KinCls As KINPROCLib.KinCls
        ' Each class gets a group named after it. That group holds Parameters/Variables from NDCls
        ' and Reaction Parameters/Reaction Variables from NDRxn, four Type rows in all.
        For Each KinCls In KinProc.KinModule.KinCls
            GrpName = KinCls.Name
            TargetND = KinCls.NDCls
            TargetDist = KinCls.DistCls
            rsGroup.AddNew("Group", GrpName)
            rsVarGroup = rsGroup.Fields("gchGroup").Value
            Call InitVarGrpRecordSet(GrpName, rsVarGroup, TargetND, TargetDist)

            TargetND = KinCls.NDRxn
            TargetDist = KinCls.DistRxn
            Call InitClsRxnVarGrpRecordSet(GrpName, rsVarGroup, TargetND, TargetDist)
        Next

        'Reactions
        rs.MoveFirst()
        ClsName = "Reaction"
        rs.Find("Category = '" & ClsName & "'")
        rsGroup = rs.Fields("chCategory").Value
        Dim Rxn As KINPROCLib.Rxn
        ' Each reaction group gets a Configuration type row first, then Parameters and Variables
        ' from its NDRxn.
        For Each Rxn In KinProc.RxnCfg
            GrpName = Rxn.Name
            TargetND = Rxn.NDRxn
            TargetDist = Rxn.DistRxn
            rsGroup.AddNew("Group", GrpName)
            rsVarGroup = rsGroup.Fields("gchGroup").Value
            Call InitRxnCfgRecordSet(GrpName, rsVarGroup, Rxn)
            Call InitVarGrpRecordSet(GrpName, rsVarGroup, TargetND, TargetDist)
        Next

    End Sub
    ''' <summary>
    ''' Adds a Parameters and a Variables Type row under the current group chapter and fills each
    ''' with the Name/Value pairs of TargetND. When TargetND is Nothing, both Type rows are still
    ''' added but left empty, so the reading side always finds them.
    ''' </summary>
    Public Sub InitVarGrpRecordSet(ByRef GrpName As String, ByRef rs As ADODB.Recordset, ByRef TargetND As KINPROCLib.KinGrp, ByRef TargetDist As KINPROCLib.KinGrp)

        Dim TypeName As String, VarName As String
        Dim VarValue As Double
        Dim rsVar As ADODB.Recordset
        Dim j As Short
        Dim k As Short
        Dim NoOfVars As Short
        Dim ValidValues As KINPROCLib.StrColl

        TypeName = "Parameters"
        rs.AddNew(New Object() {"Group", "Type"}, New Object() {GrpName, TypeName})
        If Not TargetND Is Nothing Then
            ' After AddNew the chapter field refers to the Type row just added, so the variables
            ' land under Parameters.
            rsVar = rs.Fields("ggchType").Value
            NoOfVars = TargetND.Param.Count
            For k = 1 To NoOfVars
                VarName = TargetND.Param(k).Name
                VarValue = TargetND.Param(k).Value
                rsVar.AddNew(New Object() {"Group", "Type", "Name", "Value"}, New Object() {GrpName, TypeName, VarName, _
                                                            FormatValue(Str(VarValue))})
            Next
        End If
        TypeName = "Variables"
        rs.AddNew(New Object() {"Group", "Type"}, New Object() {GrpName, TypeName})
        If Not TargetND Is Nothing Then
            rsVar = rs.Fields("ggchType").Value
            NoOfVars = TargetND.Var.Count
            For k = 1 To NoOfVars
                VarName = TargetND.Var(k).Name
                VarValue = TargetND.Var(k).Value
                rsVar.AddNew(New Object() {"Group", "Type", "Name", "Value"}, New Object() {GrpName, TypeName, VarName, _
                FormatValue(Str(VarValue))})
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as InitVarGrpRecordSet with the type names Reaction Parameters and Reaction
    ''' Variables. It also rewrites any subscript in a name into a wildcard, so names are shared
    ''' across the reactions of a class.
    ''' </summary>
    Public Sub InitClsRxnVarGrpRecordSet(ByRef GrpName As String, ByRef rs As ADODB.Recordset, ByRef TargetND As KINPROCLib.KinGrp, ByRef TargetDist As KINPROCLib.KinGrp)

        Dim TypeName As String, VarName As String, VarName1 As String
        Dim VarValue As Double
        Dim rsVar As ADODB.Recordset
        Dim j As Short, i2 As Short, n2 As Short
        Dim k As Short
        Dim NoOfVars As Short
        Dim ValidValues As KINPROCLib.StrColl

        TypeName = "Reaction Parameters"
        rs.AddNew(New Object() {"Group", "Type"}, New Object() {GrpName, TypeName})
        If Not TargetND Is Nothing Then
            rsVar = rs.Fields("ggchType").Value
            NoOfVars = TargetND.Param.Count
            For k = 1 To NoOfVars
                VarName = TargetND.Param(k).Name
                VarValue = TargetND.Param(k).Value
                ' Example: k("X") has "(" at 2 and ")" at 6. Mid takes 3 characters, giving "X"
                ' with quotes, which become X once the quotes are stripped. Replace then yields
                ' k("*"). Names without "(" are stored unchanged.
                i2 = InStr(VarName, "(")
                If i2 <> 0 Then
                    n2 = InStrRev(VarName, ")")
                    VarName1 = Mid(VarName, i2 + 1, n2 - i2 - 1)
                    VarName1 = Replace(VarName1, """", "")
                    VarName = Replace(VarName, VarName1, "*")
                End If
                rsVar.AddNew(New Object() {"Group", "Type", "Name", "Value"}, New Object() {GrpName, TypeName, VarName, _
                                                            FormatValue(Str(VarValue))})
            Next
        End If
        TypeName = "Reaction Variables"
        rs.AddNew(New Object() {"Group", "Type"}, New Object() {GrpName, TypeName})
        If Not TargetND Is Nothing Then
            rsVar = rs.Fields("ggchType").Value
            NoOfVars = TargetND.Var.Count
            For k = 1 To NoOfVars
                VarName = TargetND.Var(k).Name
                VarValue = TargetND.Var(k).Value
                ' The same subscript-to-wildcard rewrite as above, applied to the variables.
                i2 = InStr(VarName, "(")
                If i2 <> 0 Then
                    n2 = InStrRev(VarName, ")")
                    VarName1 = Mid(VarName, i2 + 1, n2 - i2 - 1)
                    VarName1 = Replace(VarName1, """", "")
                    VarName = Replace(VarName, VarName1, "*")
                End If
                rsVar.AddNew(New Object() {"Group", "Type", "Name", "Value"}, New Object() {GrpName, TypeName, VarName, _
                FormatValue(Str(VarValue))})
            Next
        End If
    End Sub
    ''' <summary>
    ''' Stores one configuration row (class, status, stoichiometry) for a reaction, two chapter
    ''' levels down under a Configuration Type row.
    ''' </summary>
    Public Sub InitRxnCfgRecordSet(ByRef GrpName As String, ByRef rs As ADODB.Recordset, ByRef Rxn As KINPROCLib.Rxn)

        Dim TypeName As String
        Dim rsType As ADODB.Recordset
        Dim rsCfg As ADODB.Recordset

        TypeName = "Configuration"
        rs.AddNew(New Object() {"Group", "Type"}, New Object() {GrpName, TypeName})
        rsType = rs.Fields("ggchType").Value
        ' The Type row is repeated one level down in ggchType so that gggchCfg, related on Group
        ' and Type, has a parent row to hang from.
        rsType.AddNew(New Object() {"Group", "Type"}, New Object() {GrpName, TypeName})
        rsCfg = rsType.Fields("gggchCfg").Value
        rsCfg.AddNew(New Object() {"Class", "Status", "Stoich"}, New Object() {Rxn.Class, Rxn.Status, Rxn.Stoic})

    End Sub


    ''' <summary>
    ''' Flattens the reaction configurations into a plain four-column recordset, one row per
    ''' reaction group under the Reaction category.
    ''' </summary>
    Public Sub ConstructKMLCfgRecordSet(ByRef rsKML As ADODB.Recordset, ByRef rsKMLCfg As ADODB.Recordset)

        Dim rsGroup As ADODB.Recordset
        Dim rsVarGroup As ADODB.Recordset
        Dim rsCfg As ADODB.Recordset

        rsKMLCfg.Fields.Append("Name", ADODB.DataTypeEnum.adVarChar, 50)
        rsKMLCfg.Fields.Append("Reaction Class", ADODB.DataTypeEnum.adVarChar, 50)
        rsKMLCfg.Fields.Append("Status", ADODB.DataTypeEnum.adVarChar, 50)
        rsKMLCfg.Fields.Append("Stoichiometry", ADODB.DataTypeEnum.adVarChar, 100)
        rsKMLCfg.CursorType = ADODB.CursorTypeEnum.adOpenStatic
        rsKMLCfg.Open()


        rsKML.MoveFirst()
        rsKML.Find("Category = 'Reaction'")
        rsGroup = rsKML.Fields("chCategory").Value
        Do While Not rsGroup.EOF
            With CType(rsGroup.Fields("gchGroup").Value, ADODB.Recordset)
                .Find("Type = 'Configuration'")
                ' Find moves within the group's Type chapter to the Configuration row, whose
                ' nested gggchCfg chapter holds that reaction's single configuration row.
                rsCfg = CType(.Fields("ggchType").Value, ADODB.Recordset).Fields("gggchCfg").Value
            End With
            rsKMLCfg.AddNew()
            ' Copies every field but the last by position: Group→Name, Class→Reaction Class,
            ' Status→Status, Stoich→Stoichiometry.
            For j As Short = 0 To rsCfg.Fields.Count - 2
                rsKMLCfg.Fields(j).Value = rsCfg.Fields(j).Value
            Next
            rsGroup.MoveNext()
        Loop
        ' With no reactions, a single placeholder row is added so the result is never empty; it
        ' has a blank name, PowerLaw class and On status.
        If rsKMLCfg.RecordCount = 0 Then
            rsKMLCfg.AddNew()
            rsKMLCfg.Fields(0).Value = ""
            rsKMLCfg.Fields(1).Value = "PowerLaw"
            rsKMLCfg.Fields(2).Value = "On"
            rsKMLCfg.Fields(3).Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Flattens the Activity variables written by ConstructKMLRecordSet into a Name/Value
    ''' recordset. Value is a Single column, so the stored strings are converted on assignment.
    ''' </summary>
    Public Sub ConstructActivityRecordSet(ByRef rsKML As ADODB.Recordset, ByRef rsAct As ADODB.Recordset)
        Dim rsVarGroup As ADODB.Recordset
        Dim rsCfg As ADODB.Recordset

        rsAct.Fields.Append("Name", ADODB.DataTypeEnum.adVarChar, 50)
        rsAct.Fields.Append("Value", ADODB.DataTypeEnum.adSingle)

        rsAct.CursorType = ADODB.CursorTypeEnum.adOpenStatic
        rsAct.Open()

        rsKML.MoveFirst()
        rsKML.Find("Category = 'Module'")
        With CType(rsKML.Fields("chCategory").Value, ADODB.Recordset)
            .Find("Group = 'Activity'")
            rsCfg = CType(.Fields("gchGroup").Value, ADODB.Recordset).Fields("ggchType").Value
        End With
        With rsCfg
            Do While Not .EOF
                rsAct.AddNew()
                ' Fields 0 and 1 of ggchType are Name and Value in the shape order set by
                ' KMLRecordSetLayout.
                For j As Short = 0 To 1
                    rsAct.Fields(j).Value = rsCfg.Fields(j).Value
                Next
                rsCfg.MoveNext()
            Loop
        End With

    End Sub
    ''' <summary>
    ''' Builds a two-level Type→Name/Value recordset from a group's Type rows. It walks rsKMLGroup
    ''' from its current position to EOF, so the caller decides where it starts.
    ''' </summary>
    Public Sub ConstructKinVarRecordSet(ByRef GrpName As String, ByRef rsKMLGroup As ADODB.Recordset, ByRef rsVar As ADODB.Recordset)
        Dim TypeName As String
        Dim rsVarType As ADODB.Recordset
        Dim rsVarCfg As ADODB.Recordset
        Dim j As Short

        rsVar.let_ActiveConnection("provider=msdatashape;data provider=none;")
        rsVar.Open(" SHAPE APPEND new adVarChar(50) As Type, " &
                    "((SHAPE APPEND new adVarChar(50) As Name, " &
                    " New adVarChar(50) As Value, " &
                    " New adVarChar(50) As Type) " &
                    " RELATE Type TO Type) " &
                    "AS ChType", , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' One Type row is added per source Type row, and its ggchType Name/Value pairs are copied
        ' into the new chapter.
        Do While Not rsKMLGroup.EOF
            TypeName = rsKMLGroup.Fields("Type").Value
            rsVar.AddNew("Type", TypeName)
            rsVarType = rsVar.Fields("chType").Value
            rsVarCfg = rsKMLGroup.Fields("ggchType").Value
            Do While Not rsVarCfg.EOF
                rsVarType.AddNew()
                For j = 0 To 1
                    rsVarType.Fields(j).Value = rsVarCfg.Fields(j).Value
                Next
                rsVarCfg.MoveNext()
            Loop
            rsKMLGroup.MoveNext()
        Loop

    End Sub
    ''' <summary>
    ''' Inverse of InitVarGrpRecordSet: clears VarGrp's Param, Eqn and Var, then rebuilds Param and
    ''' Var from the Parameters and Variables Type rows. A group with no matching Type row leaves
    ''' the cursor at EOF after Find, and the following field read then fails.
    ''' </summary>
    Public Sub InitVarFromRecordSet(ByRef rsKMLGroup As ADODB.Recordset, ByRef VarGrp As Object)
        Dim rs As ADODB.Recordset
        Dim Var As KINPROCLib.Var
        Dim j As Short

        Var = New KINPROCLib.Var
        VarGrp.Param.RemoveAll()
        VarGrp.Eqn.RemoveAll()
        VarGrp.Var.RemoveAll()

        rsKMLGroup.MoveFirst()
        rsKMLGroup.Find("Type = 'Parameters'")
        rs = rsKMLGroup.Fields("ggchType").Value
        Do While Not rs.EOF()
            ' A new Var object is created for every row before it is added to the collection.
            Var = New KINPROCLib.Var
            Var.Name = rs.Fields("Name").Value
            Var.Value = rs.Fields("Value").Value
            j = VarGrp.Param.Add(Var)
            rs.MoveNext()
        Loop
        rsKMLGroup.MoveFirst()
        ' Reads the Variables Type row in the same way, adding each pair to VarGrp.Var.
        rsKMLGroup.Find("Type = 'variables'")
        rs = rsKMLGroup.Fields("ggchType").Value
        Do While Not rs.EOF()
            Var = New KINPROCLib.Var
            Var.Name = rs.Fields("Name").Value
            Var.Value = rs.Fields("Value").Value
            j = VarGrp.Var.Add(Var)
            rs.MoveNext()
        Loop

        Var = Nothing

    End Sub
    ''' <summary>
    ''' Counterpart of InitClsRxnVarGrpRecordSet, reading the Reaction Parameters and Reaction
    ''' Variables Type rows. The names are read back in their wildcard form.
    ''' </summary>
    Public Sub InitClsRxnVarFromRecordSet(ByRef rsKMLGroup As ADODB.Recordset, ByRef VarGrp As Object)
        Dim rs As ADODB.Recordset
        Dim Var As KINPROCLib.Var
        Dim j As Short

        Var = New KINPROCLib.Var
        VarGrp.Param.RemoveAll()
        VarGrp.Eqn.RemoveAll()
        VarGrp.Var.RemoveAll()

        rsKMLGroup.MoveFirst()
        rsKMLGroup.Find("Type = 'Reaction Parameters'")
        rs = rsKMLGroup.Fields("ggchType").Value
        Do While Not rs.EOF()
            Var = New KINPROCLib.Var
            Var.Name = rs.Fields("Name").Value
            Var.Value = rs.Fields("Value").Value
            j = VarGrp.Param.Add(Var)
            rs.MoveNext()
        Loop
        rsKMLGroup.MoveFirst()
        rsKMLGroup.Find("Type = 'Reaction variables'")
        rs = rsKMLGroup.Fields("ggchType").Value
        Do While Not rs.EOF()
            Var = New KINPROCLib.Var
            Var.Name = rs.Fields("Name").Value
            Var.Value = rs.Fields("Value").Value
            j = VarGrp.Var.Add(Var)
            rs.MoveNext()
        Loop

        Var = Nothing

    End Sub
    ''' <summary>
    ''' Collects the raw text between the first "(" and the last ")" of each name. Example: Conc(A)
    ''' yields A; quotes inside the brackets are kept.
    ''' </summary>
    Public Sub ExtractSet(ByRef VarGrp As Object, ByRef aSet As Object)
        Dim j As Short, i2 As Short
        For Each Var As Object In VarGrp
            j = InStr(Var.name, "(")
            If j <> 0 Then
                i2 = InStrRev(Var.name, ")")
                aSet.AddValues(Mid(Var.name, j + 1, i2 - j - 1))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Collects the subscripts of names that contain name &amp; "(" in any letter case, with quotes
    ''' removed. Example: with name Conc, Conc("A") gives Pattern length 5 and ")" at 9, so Mid(…,
    ''' 6, 3) is "A", which becomes A.
    ''' </summary>
    Public Sub ExtractSet2(ByRef VarGrp As Object, ByRef name As String, ByRef aSet As Object)
        Dim i1 As Short
        Dim Pattern As String
        Dim Item As String
        Pattern = name & "("

        For Each Var As Object In VarGrp
            If InStr(UCase(Var.name), UCase(Pattern)) Then
                i1 = InStrRev(Var.name, ")")
                ' The start offset assumes the pattern sits at the very start of the name.
                Item = Mid(Var.name, Len(Pattern) + 1, i1 - Len(Pattern) - 1)
                Item = Replace(Item, """", "")
                aSet.Add(Item)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces a reaction's Exponent(...) entries with one entry per reactant, for Var and then
    ''' for Param. Example: Var {k, Exponent("A")} with reactants A=1 and B=2 becomes {k,
    ''' Exponent("A")=1, Exponent("B")=2}. A collection with no Exponent entry is left as it was.
    ''' </summary>
    Public Sub InitRxnExponent(ByRef Rxn As KINPROCLib.Rxn)
        Dim j As Short
        Dim ReactantName As String
        Dim ExponentSet As Boolean
        Dim aVar As KINPROCLib.Var
        Dim aSet As New KINPROCLib.VarColl


        ExponentSet = False
        ' Non-exponent variables are kept in their original order in the new collection; the
        ' exponent entries are dropped and rebuilt below.
        For Each aVar In Rxn.NDRxn.Var
            If InStr(UCase(aVar.Name), UCase("Exponent(")) Then
                ExponentSet = True
            Else
                j = aSet.Add(aVar)
            End If
        Next

        If ExponentSet Then
            For j = 1 To Rxn.Reactants.Count
                ReactantName = "Exponent(""" & Rxn.Reactants(j).Name & """)"
                aSet.AddVar(ReactantName, Rxn.Reactants(j).Value)
            Next
            Rxn.NDRxn.Var = aSet
        End If


        aSet = Nothing
        ' A fresh collection is needed because the previous one may now be assigned to
        ' Rxn.NDRxn.Var.
        aSet = New KINPROCLib.VarColl

        ExponentSet = False

        For Each aVar In Rxn.NDRxn.Param
            If InStr(UCase(aVar.Name), UCase("Exponent(")) Then
                ExponentSet = True
            Else
                j = aSet.Add(aVar)
            End If
        Next

        If ExponentSet Then
            For j = 1 To Rxn.Reactants.Count
                ReactantName = "Exponent(""" & Rxn.Reactants(j).Name & """)"
                aSet.AddVar(ReactantName, Rxn.Reactants(j).Value)
            Next
            Rxn.NDRxn.Param = aSet
        End If

        aSet = Nothing
    End Sub


    ''' <summary>
    ''' GetCaretPos gives the caret position in client coordinates of the window that owns it. Its
    ''' return value is ignored, so on failure the structure's default zero is returned.
    ''' </summary>
    Public Function GetTCursX() As Integer
        Dim CursorPos As POINTAPI
        GetCaretPos(CursorPos)
        GetTCursX = CursorPos.X
    End Function
    Public Function GetTCursY() As Integer
        Dim CursorPos As POINTAPI
        GetCaretPos(CursorPos)
        GetTCursY = CursorPos.Y
    End Function

    ''' <summary>
    ''' Fills a units combo from Var.ValidValues("units") and selects Var's current units. It hides
    ''' the combo when that lookup raises an error, and disables it when the list is empty.
    ''' </summary>
    Public Sub InitCboUOM(ByRef cbo As Object, ByRef Var As Object)
        cbo.Clear()
        ' Resume Next stays in force for the rest of the routine, so errors raised while filling
        ' or selecting are also skipped silently.
        On Error Resume Next
        Dim d As Object
        d = Var.ValidValues("units")
        If Err.Number = 0 Then
            Dim temp_Renamed As Object

            For Each temp_Renamed In d
                cbo.AddItem(temp_Renamed)
            Next temp_Renamed

            Call SetCboText(cbo, Var.Units("CurrentUnits"))
            If d.count >= 1 Then
                cbo.Enabled = True
            Else
                cbo.Enabled = False
            End If
            cbo.Visible = True
        Else
            cbo.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Selects the first list entry equal to Text, ignoring case; with no match, ListIndex is left
    ''' unchanged.
    ''' </summary>
    Public Sub SetCboText(ByRef cbo As Object, ByRef Text As String)
        Dim i As Short
        For i = 0 To cbo.ListCount - 1
            If StrComp(cbo.List(i), Text, CompareMethod.Text) = 0 Then
                cbo.ListIndex = i
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Key handler for numeric textboxes: Enter validates and stores the value, and Esc restores
    ''' the text from Var's current value in UOM. Any other key only marks editing in progress.
    ''' </summary>
    Public Sub Numbox_key(ByRef Textbox As Object, ByRef Var As Object, ByRef Key As Short, ByRef UOM As String)
        If IsTabbed Then

            Lasttab = MyTab.Tab
        End If
        Editing = True
        Select Case Key
            Case 13  '13= return keypress
                Numbox_CheckandSet(Textbox, Var, UOM)
                Key = 0         'got to discard Key, otherwise both KeyUp and KeyPress capture it (thereby setting up an endless loop
            Case 27 '27=Esc keypress
                Textbox.Text = FormatValue(Var.value(UOM))
        End Select
    End Sub
    ''' <summary>
    ''' Validates the textbox against Var's lower and upper limits in UOM. Out-of-range input offers
    ''' three choices: clamp to the limit, move the limit, or revert. In-range input is stored and
    ''' redisplayed formatted, and non-numeric input is rejected and reverted.
    ''' </summary>
    Public Sub Numbox_CheckandSet(ByRef Textbox As Object, ByRef Var As Object, ByRef UOM As String)
        Dim High As Double
        Dim Low As Double
        Dim NewLimit As Double
        Editing = False
        If IsNumeric(Textbox.Text) Then
            ' Val parses the leading number; IsNumeric has already rejected text that is not a
            ' number.
            High = Val(Textbox.Text)
            If High < Var.lower(UOM) Then
                If IsTabbed Then


                    ' Switches back to the tab recorded in Numbox_key so the textbox is on the
                    ' shown page before it takes focus.
                    MyTab.Tab = Lasttab
                End If
                Textbox.SetFocus()
                Select Case MsgBox("Value is below lower limit of " & Str(Var.Lower(UOM)) & Chr(13) & Chr(13) & _
                "Yes      - will set value to limit" & Chr(13) & _
                "No       - will allow you to change the limit" & Chr(13) & _
                "Cancel - will reset to the original value", MsgBoxStyle.YesNoCancel, "Value outside range")
                    Case MsgBoxResult.Yes
                        Textbox.Text = FormatValue(Var.Lower(UOM))
                        Var.value = Var.Lower
                    Case MsgBoxResult.No
                        ' A new lower limit is accepted only if it does not exceed the upper limit
                        ' or the entered value, and Val turns an empty answer into 0. Example:
                        ' with limits 10–100 and entry 5, a limit of 3 stores Lower=3 and value=5,
                        ' while 7 is refused because 7>5.
                        NewLimit = Val(InputBox("Enter new limit:", "Enter new limit"))
                        If NewLimit > Var.Upper(UOM) Or NewLimit > High Then
                            MsgBox("Limit is too high, giving up", MsgBoxStyle.Exclamation)
                            Textbox.Text = FormatValue(Var.value(UOM))
                        Else
                            Var.Lower(UOM) = NewLimit
                            Var.value(UOM) = High
                        End If
                    Case MsgBoxResult.Cancel
                        Textbox.Text = FormatValue(Var.value(UOM))

                End Select

            ElseIf High > Var.Upper(UOM) Then
                If IsTabbed Then


                    MyTab.Tab = Lasttab
                End If
                Textbox.SetFocus()
                Select Case MsgBox("Value is above upper limit of " & Str(Var.Upper(UOM)) & Chr(13) & Chr(13) & _
                "Yes      - will set value to limit" & Chr(13) & _
                "No       - will allow you to change the limit" & Chr(13) & _
                "Cancel - will reset to the original value", MsgBoxStyle.YesNoCancel, "Value outside range")
                    Case MsgBoxResult.Yes
                        Textbox.Text = FormatValue(Var.Upper(UOM))
                        Var.value = Var.Upper
                    Case MsgBoxResult.No
                        ' Mirror of the lower-limit case. Example: with limits 10–100 and entry
                        ' 150, a limit of 200 stores Upper=200 and value=150, while 120 is
                        ' refused.
                        NewLimit = Val(InputBox("Enter new limit:", "Enter new limit"))
                        If NewLimit < Var.Lower(UOM) Or NewLimit < High Then
                            MsgBox("Limit is too low, giving up", MsgBoxStyle.Exclamation)
                            Textbox.Text = FormatValue(Var.value(UOM))
                        Else
                            Var.Upper(UOM) = NewLimit
                            Var.value(UOM) = High
                        End If
                    Case MsgBoxResult.Cancel
                        Textbox.Text = FormatValue(Var.value(UOM))
                End Select
            Else
                If Var.value(UOM) <> High Then ' make sure it's a different value and not simply another representation
                    Var.value(UOM) = High
                End If
                ' Blanking the text first makes the final assignment always a text change, even
                ' when the formatted value matches what was typed.
                Textbox.Text = ""
                Textbox.Text = FormatValue(Var.value(UOM))
            End If
        Else
            If IsTabbed Then

                MyTab.Tab = Lasttab
            End If
            Textbox.SetFocus()
            MsgBox("The value you have entered for " & Var.name & " is not numeric", MsgBoxStyle.Exclamation)
            Textbox.Text = FormatValue(Var.value(UOM))
        End If
    End Sub
    ''' <summary>
    ''' Variant of Numbox_CheckandSet with fixed low and high bounds supplied by the caller. Only
    ''' clamping or reverting is offered, and Var's own limits are never altered.
    ''' </summary>
    Public Sub Numbox_CheckandSet_lim(ByRef Textbox As Object, ByRef Var As Object, ByRef UOM As String, ByRef low As Double, ByRef high As Double)
        Dim High_Renamed As Double
        Editing = False
        If IsNumeric(Textbox.Text) Then
            High_Renamed = Val(Textbox.Text)
            If High_Renamed < low Then
                If IsTabbed Then


                    MyTab.Tab = Lasttab
                End If
                Textbox.SetFocus()
                Select Case MsgBox("Value is below lower limit of " & Str(low) & Chr(13) & Chr(13) & _
                "OK       - will set value to limit" & Chr(13) & _
                "Cancel - will reset to the original value", MsgBoxStyle.OkCancel, "Configure PSV Unit")
                    Case MsgBoxResult.Ok
                        Textbox.Text = Str(low)
                        Var.value = low
                    Case MsgBoxResult.Cancel
                        Textbox.Text = FormatValue(Var.value(UOM))

                End Select
            ElseIf High_Renamed > high Then
                If IsTabbed Then


                    MyTab.Tab = Lasttab
                End If
                Textbox.SetFocus()
                Select Case MsgBox("Value is above upper limit of " & Str(high) & Chr(13) & Chr(13) & _
                    "OK       - will set value to limit" & Chr(13) & _
                    "Cancel - will reset to the original value", MsgBoxStyle.OkCancel, "Configure PSV Unit")
                    Case MsgBoxResult.Ok
                        Textbox.Text = FormatValue(Str(high))
                        Var.value = high
                    Case MsgBoxResult.Cancel
                        Textbox.Text = FormatValue(Var.value(UOM))
                End Select
            Else
                If Var.value(UOM) <> High_Renamed Then ' make sure it's a different value and not simply another representation
                    Var.value(UOM) = High_Renamed
                End If
                Textbox.Text = ""
                Textbox.Text = FormatValue(Str(Var.value(UOM)))
            End If
        Else
            If IsTabbed Then

                MyTab.Tab = Lasttab
            End If
            Textbox.SetFocus()
            MsgBox("The value you have entered (" & Textbox.Text & ") for " & Var.name & " is not numeric", MsgBoxStyle.Exclamation)
            Textbox.Text = FormatValue(Str(Var.value(UOM)))
            Textbox.Refresh()

        End If
    End Sub
    ''' <summary>
    ''' Appends copies of varGrpIn's equations, parameters and variables to varGrpOut. Each Var is
    ''' rebuilt field by field (Name, Spec, Value, Unit). varGrpOut is not cleared first, so entries
    ''' it already holds remain ahead of the copies.
    ''' </summary>
    Public Sub copyVarGrp(ByRef varGrpIn As KINPROCLib.KinGrp, ByRef varGrpOut As KINPROCLib.KinGrp)
        Dim j As Short
        Dim eqnName As String
        Dim VarIn As KINPROCLib.Var
        Dim VarOut As KINPROCLib.Var


        For j = 1 To varGrpIn.Eqn.Count
            eqnName = varGrpIn.Eqn(j)
            varGrpOut.Eqn.Add(eqnName)
        Next

        For Each VarIn In varGrpIn.Param
            VarOut = New KINPROCLib.Var
            VarOut.Name = VarIn.Name
            VarOut.Spec = VarIn.Spec
            VarOut.Value = VarIn.Value
            VarOut.Unit = VarIn.Unit
            j = varGrpOut.Param.Add(VarOut)
        Next
        For Each VarIn In varGrpIn.Var
            VarOut = New KINPROCLib.Var
            VarOut.Name = VarIn.Name
            VarOut.Spec = VarIn.Spec
            VarOut.Value = VarIn.Value
            VarOut.Unit = VarIn.Unit
            j = varGrpOut.Var.Add(VarOut)
        Next

    End Sub

    ''' <summary>
    ''' Checks the text against Var's limits without storing anything. On failure it selects the
    ''' whole text so the next keystroke replaces it. Val turns non-numeric text into 0, which is
    ''' then compared like any number.
    ''' </summary>
    Public Function WithinLimits(ByRef Textbox As TextBox, ByRef Var As Object, ByRef UOM As String) As Boolean
        WithinLimits = True
        If Val(Textbox.Text) < Var.Lower(UOM) Then
            WithinLimits = False
            MsgBox("Value is below the lower limit of " & FormatValue(Var.Lower(UOM)) & " " & UOM)
            Textbox.SelectionStart = 0
            Textbox.SelectionLength = Len(Textbox.Text)
        ElseIf Val(Textbox.Text) > Var.Upper(UOM) Then
            WithinLimits = False
            MsgBox("Value is above the upper limit of " & FormatValue(Var.Upper(UOM)) & " " & UOM)
            Textbox.SelectionStart = 0
            Textbox.SelectionLength = Len(Textbox.Text)
        End If
    End Function
End Module
